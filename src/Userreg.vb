''' <summary>
''' Stores license data and checks that files are unchanged: cUSERREG wraps the VB program-settings
''' registry calls, and cOTHERUSERREG builds on it. MakeLizenz checks that a name's and a key's
''' character sums equal the given numbers, then writes the encoded pair to the registry and to a
''' sibling ".ini" file. CheckLizenz later decodes both copies and accepts only if they agree and
''' the stored sums still hold; on any mismatch it wipes both. CheckEXE and CheckDLL compare a
''' file's name, length and byte sum against a 12-byte ".bin" file written by WriteBinaryFile. Every
''' file routine uses file number 1, so calls must not overlap.
''' </summary>
Friend Class cUSERREG
    Sub EintragReg(ByVal APP As String, ByVal Bezeichnung As String, ByVal Eintrag As String)
        On Error Resume Next
        Dim App2 As String
        App2 = APP
        ' Values go to the current user's VB and VBA program-settings area, under the app name and
        ' the fixed section "HKEY_CURRENT_USER'S"; errors are ignored.
        SaveSetting(App2, "HKEY_CURRENT_USER'S", Bezeichnung, Eintrag)
    End Sub

    Sub LöscheReg(ByVal APP As String)
        On Error Resume Next
        Dim App2 As String
        App2 = APP
        ' Removes the whole settings tree for this app name, so both license entries go at once.
        DeleteSetting(App2)
    End Sub
    Public Function LeseReg(ByVal APP As String, ByVal Bezeichnung As String) As String
        On Error Resume Next
        Dim App2 As String
        App2 = APP
        ' Returns "" when the entry is absent, because that default is passed to GetSetting.
        LeseReg = GetSetting(App2, "HKEY_CURRENT_USER'S", Bezeichnung, "")
    End Function
End Class
Public Class cOTHERUSERREG
    ''' <summary>
    ''' Filled by ReadBinaryFile with the stored length, after the Algo offset is removed.
    ''' </summary>
    Dim FileSize As Integer
    ''' <summary>
    ''' Filled by ReadBinaryFile with the stored byte sum, after the Algo offset is removed.
    ''' </summary>
    Dim CheckSume As Double
    ''' <summary>
    ''' The four Lizenz fields are filled by ReadTextFile from the ".ini" file, in the order
    ''' WriteTextFile wrote them.
    ''' </summary>
    Dim LizenzName As String
    Dim LizenzKey As String
    Dim LizenzIdee As Integer
    Dim LizenzNummer As Integer
    ''' <summary>
    ''' Offset for TextEntcode and TextDecode; writer and reader must use the same value.
    ''' </summary>
    Dim TheMaske As Short
    ''' <summary>
    ''' Offset added to both values in the ".bin" file; writer and reader must use the same value.
    ''' </summary>
    Dim TheAlgo As Short
    Dim MYUSERREG As cUSERREG

    'Interne Funktionen
    Private Function ReadFileLen(ByVal File As String) As Integer
        On Error Resume Next
        Dim TheLen As Integer
        Dim TheLen2 As Integer
        TheLen2 = 0
        TheLen = FileLen(File)
        TheLen2 = TheLen
        ' Returns 0 if FileLen fails, since the error is skipped and TheLen stays 0.
        ReadFileLen = TheLen2
    End Function
    Private Function ReadCheckSume(ByVal File As String) As Double
        On Error Resume Next
        Dim CheckSume2 As Double
        Dim InfoByt As Byte
        Dim TheLen As Integer
        Dim ZaehlerInt As Integer
        ReadCheckSume = 0
        TheLen = FileLen(File)
        FileOpen(1, File, OpenMode.Binary, OpenAccess.Read)
        ' Adds each byte's value into a Double; every routine in this class shares file number 1,
        ' and this one closes it before returning.
        For ZaehlerInt = 0 To TheLen Step 1
            FileGet(1, InfoByt)
            CheckSume2 = CheckSume2 + InfoByt
        Next ZaehlerInt
        FileClose(1)
        ReadCheckSume = CheckSume2
    End Function
    Private Function ReadTextSume(ByVal Text As String) As Integer
        Dim TextSume As Integer
        Dim InfoByt As Byte
        Dim TheLen As Integer
        Dim CheckSume2_2 As Integer
        Dim CheckSume2 As Integer
        Dim Text2 As String
        CheckSume2_2 = 0
        TheLen = Len(Text)
        Text2 = Text
        ' Sums character codes, e.g. "ab" gives 97 + 98 = 195; MakeLizenz and CheckLizenz compare
        ' these sums with the stored numbers.
        For CheckSume2 = 1 To TheLen Step 1
            InfoByt = Asc(Mid(Text2, CheckSume2, 1))
            TextSume = TextSume + InfoByt
        Next CheckSume2
        CheckSume2_2 = TextSume
        ReadTextSume = CheckSume2_2
    End Function

    Private Function TextEntcode(ByVal Text As String) As String
        Dim InfoByt As Byte
        Dim TheLen As Short
        Dim CheckSume2 As Short
        Dim PuffStr1 As String
        Dim PuffStr2 As String
        Dim Text2 As String
        Text2 = Text
        Text = ""
        ' With the default Maske 4095 the base is 5351, so "A" (65) becomes "5416". Each byte maps
        ' to 5351..5606, always four digits, which TextDecode relies on.
        TheLen = 1256 + TheMaske
        For CheckSume2 = 1 To Len(Text2) Step 1
            PuffStr2 = ""
            PuffStr2 = Mid(Text2, CheckSume2, 1)
            PuffStr1 = ""
            InfoByt = Asc(PuffStr2)
            PuffStr1 = Str(CShort(TheLen + InfoByt))
            TextEntcode += Trim$(PuffStr1)
        Next CheckSume2
    End Function

    Private Function TextDecode(ByVal Text As String) As String
        Dim InfoByt As Byte
        Dim TheLen As Short
        Dim CheckSume2 As Short
        Dim PuffStr1 As String
        Dim PuffStr2 As String
        Dim ZaehlerStart As Short
        Dim Text2 As String
        Text2 = Text
        Text = ""
        ZaehlerStart = 1
        ' Splits the text into 4-digit groups and subtracts the same base, e.g. "54165417" gives
        ' 65 and 66, which is "AB".
        For CheckSume2 = 1 To Len(Text2) / 4 Step 1
            PuffStr2 = ""
            PuffStr2 = (Mid(Text2, ZaehlerStart, 4))
            PuffStr1 = ""
            TheLen = CShort(Val(PuffStr2))
            InfoByt = CByte(TheLen - (1256 + TheMaske))
            PuffStr1 = Chr(InfoByt)
            TextDecode += PuffStr1
            ZaehlerStart = ZaehlerStart + 4
        Next CheckSume2
    End Function
    Public Property Algo() As Short
        Get
            Algo = TheAlgo
        End Get
        Set(ByVal Value As Short)
            TheAlgo = Value
        End Set
    End Property
    Public Property Maske() As Short
        Get
            Maske = TheMaske
        End Get
        Set(ByVal Value As Short)
            TheMaske = Value
        End Set
    End Property
    Private Function ConvertToHexCode(ByVal Text As String) As String
        Dim InfoByt As Byte
        Dim PuffStr1 As Char
        Dim CheckSume2 As String = ""
        Dim PuffStr2 As String
        Dim PuffStr3 As String = ""
        Dim ZaehlerInt As Integer
        For ZaehlerInt = 1 To Len(Text) Step 1
            PuffStr1 = CChar(Mid(Text, ZaehlerInt, 1))
            InfoByt = CByte(Asc(PuffStr1))
            ' Hex gives no leading zero, e.g. byte 65 gives "41" and byte 10 gives "A".
            PuffStr2 = Hex(InfoByt)
            PuffStr3 = PuffStr3 + PuffStr2
        Next ZaehlerInt
        CheckSume2 = PuffStr3
        ConvertToHexCode = CheckSume2
    End Function

    Private Function ConvertToTextCode(ByVal Text As String) As String
        Dim InfoByt As Byte
        Dim PuffStr1 As Char
        Dim CheckSume2 As String = ""
        Dim PuffStr3 As String = ""
        Dim PuffStr4 As String
        Dim ZaehlerInt As Integer
        For ZaehlerInt = 1 To Len(Text) Step 2
            PuffStr4 = Mid(Text, ZaehlerInt, 2)
            ' Reads two hex digits at a time, e.g. "41" becomes 65, which is "A".
            InfoByt = CByte(Val("&H" & PuffStr4))
            PuffStr1 = Chr(InfoByt)
            PuffStr3 = PuffStr3 + PuffStr1
        Next ZaehlerInt
        CheckSume2 = PuffStr3
        ConvertToTextCode = CheckSume2
    End Function
    Private Sub WriteTextFile(ByVal File As String, ByVal Name As String, ByVal Key As String, ByVal Ide As Integer, ByVal Num As Integer)
        On Error Resume Next
        Dim PuffStr As String
        ' The path with its last four characters replaced, e.g. "C:\App\prog.exe" becomes
        ' "C:\App\prog.ini". One encoded value is written per line.
        FileOpen(1, Mid(File, 1, Len(File) - 4) & ".ini", OpenMode.Output)
        PuffStr = TextEntcode(Name)
        PrintLine(1, PuffStr)
        PuffStr = TextEntcode(Key)
        PrintLine(1, PuffStr)
        ' Str puts a space before positive numbers, e.g. " 195", and that space is encoded too;
        ' Val on the read side skips it.
        PuffStr = TextEntcode(Str(Ide))
        PrintLine(1, PuffStr)
        PuffStr = TextEntcode(Str(Num))
        PrintLine(1, PuffStr)
        FileClose(1)
    End Sub
    Private Sub ReadTextFile(ByVal File As String)
        On Error Resume Next
        Dim PuffStrRl1 As String
        FileOpen(1, Mid(File, 1, Len(File) - 4) & ".ini", OpenMode.Input)
        ' The encoded lines hold only digits, so each Input call reads one whole line.
        Input(1, PuffStrRl1)
        LizenzName = TextDecode(PuffStrRl1)
        Input(1, PuffStrRl1)
        LizenzKey = TextDecode(PuffStrRl1)
        Input(1, PuffStrRl1)
        LizenzIdee = CInt(Val(TextDecode(PuffStrRl1)))
        Input(1, PuffStrRl1)
        LizenzNummer = CInt(Val(TextDecode(PuffStrRl1)))
        FileClose(1)
    End Sub
    Private Sub WriteBinaryFile(ByVal File As String, ByVal Laeng As Integer, ByVal Sum As Double)
        On Error Resume Next
        Dim PuffInt As Integer
        Dim PuffDou As Double
        ' Writes an 8-byte Double and then a 4-byte Integer, which is why CheckEXE and CheckDLL
        ' require TrennBinLen to return 12.
        FileOpen(1, Mid(File, 1, Len(File) - 4) & ".bin", OpenMode.Binary, OpenAccess.Write)
        PuffDou = Sum + TheAlgo
        FilePut(1, PuffDou)
        PuffInt = Laeng + TheAlgo
        FilePut(1, PuffInt)
        FileClose(1)
    End Sub
    Private Sub ReadBinaryFile(ByVal File As String)
        On Error Resume Next
        Dim PuffInt As Integer
        Dim PuffDou As Double
        FileOpen(1, Mid(File, 1, Len(File) - 4) & ".bin", OpenMode.Binary, OpenAccess.Read)
        ' Reads in the same order and with the same types as WriteBinaryFile; results go to the
        ' fields, not to a return value.
        FileGet(1, PuffDou)
        CheckSume = PuffDou - TheAlgo
        FileGet(1, PuffInt)
        FileSize = PuffInt - TheAlgo
        FileClose(1)
    End Sub
    Function MakeLizenz(ByVal APP As String, ByVal File As String, ByVal Name As String, ByVal Key As String, ByVal Ide As Integer, ByVal Num As Integer) As Boolean
        On Error Resume Next
        Dim NameSume As Integer
        Dim ReadStr As String
        MakeLizenz = False
        NameSume = ReadTextSume(Name)
        Dim ConvertName As Boolean
        ' Ide must equal the sum of Name's characters and Num the sum of Key's. Name "ab" and Key
        ' "abc" need Ide 195 and Num 294, and 195 < 294 also satisfies the next test.
        If NameSume = Ide Then ConvertName = True Else ConvertName = False
        Dim KeySume As Integer
        KeySume = ReadTextSume(Key)
        Dim ConvertKey As Boolean
        If KeySume = Num Then ConvertKey = True Else ConvertKey = False
        If NameSume < KeySume Then
            If ConvertKey And ConvertName Then
                ReadStr = TextEntcode(Name)
                MYUSERREG.EintragReg(APP, "Eman", ReadStr)
                ReadStr = TextEntcode(Key)
                MYUSERREG.EintragReg(APP, "Yek", ReadStr)
                WriteTextFile(File, Name, Key, NameSume, KeySume)
                MakeLizenz = True
            Else
                ' On any failed test, the registry entries are deleted and the ".ini" file is
                ' overwritten with placeholder values.
                MYUSERREG.LöscheReg(APP)
                WriteTextFile(File, "Nothing", "Nothing", 0, 0)
                MakeLizenz = False
            End If
        Else
            MYUSERREG.LöscheReg(APP)
            WriteTextFile(File, "Nothing", "Nothing", 0, 0)
            MakeLizenz = False
        End If
    End Function

    Function CheckLizenz(ByVal APP As String, ByVal File As String) As Boolean
        On Error Resume Next
        Dim ReadStr As String
        Dim CodeName As String
        Dim CodeKey As String
        CheckLizenz = False
        ' Decodes the registry copy; ReadTextFile then loads the ".ini" copy into the Lizenz
        ' fields for comparison.
        ReadStr = MYUSERREG.LeseReg(APP, "Eman")
        CodeName = TextDecode(ReadStr)
        ReadStr = MYUSERREG.LeseReg(APP, "Yek")
        CodeKey = TextDecode(ReadStr)
        ReadTextFile(File)

        Dim strSume As Integer
        Dim CompareName As Boolean
        ' In a one-line If, the statements after the colon belong to the Else branch.
        If LizenzName = CodeName Then CompareName = True Else CompareName = False : CheckLizenz = False
        Dim CompareKey As Boolean
        If LizenzKey = CodeKey Then CompareKey = True Else CompareKey = False : CheckLizenz = False
        Dim CompareIde As Boolean
        strSume = ReadTextSume(CodeName)
        Dim strSume1 As Integer
        strSume1 = ReadTextSume(LizenzName)
        ' The stored number must match the sums of both decoded names; the same holds for the keys
        ' below.
        If LizenzIdee = strSume And LizenzIdee = strSume1 Then CompareIde = True Else CompareIde = False : CheckLizenz = False
        Dim CompareNum As Boolean
        strSume = ReadTextSume(CodeKey)
        strSume1 = ReadTextSume(LizenzKey)
        If LizenzNummer = strSume And LizenzNummer = strSume1 Then CompareNum = True Else CompareNum = False : CheckLizenz = False
        ' Passes only when all four comparisons hold and the name sum is below the key sum;
        ' otherwise both stores are wiped, as in MakeLizenz.
        If LizenzIdee < LizenzNummer Then
            If CompareName And CompareKey And CompareIde And CompareNum Then
                CheckLizenz = True
            Else
                MYUSERREG.LöscheReg(APP)
                WriteTextFile(File, "Nothing", "Nothing", 0, 0)
                CheckLizenz = False
            End If
        Else
            MYUSERREG.LöscheReg(APP)
            WriteTextFile(File, "Nothing", "Nothing", 0, 0)
            CheckLizenz = False
        End If
    End Function

    Function CheckEXE(ByVal FileName As String, ByVal ExecuteName As String, ByVal FileSize As Integer) As Boolean
        Dim Check_OK As Boolean
        Check_OK = False
        Dim CheckName As Boolean
        Dim CheckLen As Boolean
        Dim CheckBin As Boolean
        Dim CheckSume As Boolean
        '-----------------------------------------------------------------
        Dim FileName2 As String
        Dim LeseLen As Integer
        ' The FileSize parameter and the local CheckSume flag hide the fields with those names, so
        ' the stored values are reached through Me.
        FileName2 = TrennePathName(FileName)
        If FileName2 = ExecuteName Then CheckName = True Else CheckName = False : Check_OK = False
        LeseLen = ReadFileLen(FileName)
        If LeseLen = FileSize Then CheckLen = True Else CheckLen = False : Check_OK = False
        ' ------------------------------------------------------------------
        Call ReadBinaryFile(FileName)
        If Me.FileSize = LeseLen Then CheckBin = True Else CheckBin = False : Check_OK = False
        Dim LeseCheckSume As Double
        LeseCheckSume = ReadCheckSume(FileName)
        If LeseCheckSume = Me.CheckSume Then CheckSume = True Else CheckSume = False : Check_OK = False
        ' Returns True only if the byte sum is positive and matches the stored sum, the ".bin"
        ' file is exactly 12 bytes, and the name, length and stored-length tests also passed.
        If LeseCheckSume > 0 And LeseCheckSume = Me.CheckSume And TrennBinLen(FileName) = 12 Then
            If CheckName = True And CheckLen = True And CheckBin = True And CheckSume = True Then
                Check_OK = True
            Else
                Check_OK = False
            End If
        Else
            Check_OK = False
        End If
        CheckEXE = Check_OK
    End Function

    Function CheckDLL(ByVal FileName As String, ByVal LiberrayName As String, ByVal FileSize As Integer) As Boolean
        Dim Check_OK As Boolean
        Check_OK = False
        Dim CheckName As Boolean
        Dim CheckLen As Boolean
        Dim CheckBin As Boolean
        Dim CheckSume As Boolean
        '-----------------------------------------------------------------
        Dim FileName2 As String
        Dim LeseLen As Integer
        FileName2 = TrennePathName(FileName)
        If FileName2 = LiberrayName Then CheckName = True Else CheckName = False : Check_OK = False
        LeseLen = ReadFileLen(FileName)
        If LeseLen = FileSize Then CheckLen = True Else CheckLen = False : Check_OK = False
        ' ------------------------------------------------------------------
        Call ReadBinaryFile(FileName)
        If Me.FileSize = LeseLen Then CheckBin = True Else CheckBin = False : Check_OK = False
        Dim LeseCheckSume As Double
        LeseCheckSume = ReadCheckSume(FileName)
        If LeseCheckSume = Me.CheckSume Then CheckSume = True Else CheckSume = False : Check_OK = False
        ' Same decision as in CheckEXE, with the library name in place of the executable name.
        If LeseCheckSume > 0 And LeseCheckSume = Me.CheckSume And TrennBinLen(FileName) = 12 Then
            If CheckName = True And CheckLen = True And CheckBin = True And CheckSume = True Then
                Check_OK = True
            Else
                Check_OK = False
            End If
        Else
            Check_OK = False
        End If
        CheckDLL = Check_OK
    End Function

    Private Function TrennBinLen(ByVal File As String) As Integer
        Dim BinLen As Integer
        Dim File1 As String
        BinLen = 0
        File1 = Mid(File, 1, Len(File) - 4)
        ' Uses the same path rule as WriteBinaryFile, e.g. "prog.exe" gives "prog.bin".
        BinLen = FileLen(File1 + ".bin")
        TrennBinLen = BinLen
    End Function
    Private Function TrennePathName(ByVal File As String) As String
        Dim PuffStr As String
        Dim PfadLen As Integer
        PfadLen = Len(File)
        Dim ZaehlerStart As Integer
        Dim ZaehlerWert As Integer
        Dim ZaehlerInt As Integer
        ZaehlerStart = 1
        ZaehlerWert = PfadLen
        ' Scans backward for the last backslash. "C:\App\prog.exe" (length 15) stops at 7, giving
        ' Mid from 8 for 8 characters: "prog.exe". With no backslash ZaehlerWert falls to 0 and
        ' the whole string is returned.
        For ZaehlerInt = 1 To PfadLen Step 1
            PuffStr = Mid(File, CInt(ZaehlerWert), 1)
            If PuffStr = "\" Then
                ZaehlerStart = ZaehlerWert + 1
                Exit For
            Else
                ZaehlerWert = ZaehlerWert - 1
            End If
        Next ZaehlerInt
        PuffStr = Mid(File, CInt(ZaehlerStart), CInt(PfadLen) - CInt(ZaehlerWert))
        TrennePathName = PuffStr
    End Function
    Public Sub New()
        ' The registry helper must exist before MakeLizenz or CheckLizenz run; both offsets
        ' default to 4095.
        MYUSERREG = New cUSERREG
        Maske = 4095
        Algo = 4095
    End Sub
End Class
