' Keeps a 3D level editor's state in module-wide fields and runs its edit loop. A level is a set
' of parallel slot arrays indexed 0..256 (shape code, texture, two flags, position, rotation, and
' a Cog string with its own rotation), plus three light bytes. InitPosition lays slots 0..255 out
' as an 8×4×8 grid, and those are the slots drawn each frame, while all 257 are reset, saved and
' loaded. ShowMain renders through MYMULTI, reads the input fields BM, MMWX/Y/Z, the MausZeiger
' coordinates and Weiter, and only clears them. When asked, it writes the current selection into
' the slot under the pointer. LeseTexturListe, LeseLevel and SichereLevel all use file number 1.
Option Strict Off
Option Explicit On
Module mEditModul
    Public MYUSERREG As New cOTHERUSERREG
    Public MYMULTI As New MKMULTIWIN.cMKMULTI

    ''' <summary>
    ''' ShowMain passes this to MakeWürfel and then to vertex buffer 1 with a count of 36 (12
    ''' triangles). The array has 37 entries, and only indices 0..35 are handed on.
    ''' </summary>
    Public MyBegrenzerBuffer(36) As MKMULTIWIN.mMKMULTI.D3DVERTEX
    Public APIPath As String

    Public Texter As String

    ''' <summary>
    ''' ShowMain's edit loop repeats while this is False, and this module never sets it.
    ''' </summary>
    Public Weiter As Boolean

    Public WahlObj As Byte
    Public WahlTex As Integer
    ''' <summary>
    ''' When True, a placement writes WahlObj, DummyTextur, the two Dummy flags and DummyRX/RY/RZ,
    ''' and the preview draws that shape. When False, a placement writes DummyString and
    ''' DummyCRX/CRY/CRZ, and the preview is a small marker box.
    ''' </summary>
    Public WahlMod As Boolean
    Public MaximalTextur As Integer

    ''' <summary>
    ''' These are cell coordinates of the pointer, turned into a slot index as X + Z*8 + Y*64.
    ''' </summary>
    Public MausZeigerX As Single
    Public MausZeigerY As Single
    Public MausZeigerZ As Single

    ''' <summary>
    ''' These hold the top-left pixel offsets of the 60 texture tiles, filled by InitTexturVorschau.
    ''' They are declared without a type, so each entry is an Object.
    ''' </summary>
    Public TexturPotX(60)
    Public TexturPotY(60)

    Public TexturShower As System.Drawing.Bitmap
    Public TexturBuffer As System.Drawing.Bitmap

    Public DummyX As Single
    Public DummyY As Single
    Public DummyZ As Single
    Public DummyRX As Short
    Public DummyRY As Short
    Public DummyRZ As Short

    Public DummyTextur As Integer
    Public DummyBauteil As Byte
    Public DummyFlagA As Boolean
    Public DummyFlagB As Boolean

    Public DummyString As String
    Public DummyCRX As Short
    Public DummyCRY As Short
    Public DummyCRZ As Short

    Public LichtRot As Byte
    Public LichtGrün As Byte
    Public LichtBlau As Byte

    ''' <summary>
    ''' Every per-slot array has 257 entries (0..256), and one index describes one slot across all
    ''' of them.
    ''' </summary>
    Public BauteilCog(256) As String
    Public BauteilCogXR(256) As Short
    Public BauteilCogYR(256) As Short
    Public BauteilCogZR(256) As Short

    ''' <summary>
    ''' This is the shape code handed to DrawObjecktTemp. FloodLev sets it to 8, which draws
    ''' nothing.
    ''' </summary>
    Public BauteilBuffer(256) As Byte
    Public BauteilTextur(256) As Integer
    Public BauteilFlagA(256) As Boolean
    Public BauteilFlagB(256) As Boolean
    Public BauteilPositionX(256) As Single
    Public BauteilPositionY(256) As Single
    Public BauteilPositionZ(256) As Single
    Public BauteilPositionXR(256) As Short
    Public BauteilPositionYR(256) As Short
    Public BauteilPositionZR(256) As Short

    Public XBM As Integer
    Public YBM As Integer
    Public XM As Integer
    Public YM As Integer
    Public BM As Integer
    Public BBM As Integer
    ''' <summary>
    ''' Each is -1, 0 or 1, read once per frame by MoveMouseCam and cleared to 0 there.
    ''' </summary>
    Public MMWX As Integer
    Public MMWY As Integer
    Public MMWZ As Integer
    Public DM As Integer
    Public DBM As Integer

    ''' <summary>
    ''' Tile n lies at column n Mod 10 and row n \ 10 of a sheet of 32-pixel tiles, 10 wide and 6
    ''' high. For example, tile 13 gets X 96 and Y 32. DeInitTexturVorschau disposes both bitmaps
    ''' made here, so the two calls go in pairs.
    ''' </summary>
    Public Sub InitTexturVorschau(ByVal DateiName As String)
        Dim StartX As Integer
        Dim StartY As Integer
        Dim ZähleTex As Integer
        Dim XL As Integer
        Dim YL As Integer

        TexturShower = New System.Drawing.Bitmap(32, 32)
        ' The image opened from the file is disposed when Using ends, while TexturBuffer is a
        ' separate Bitmap built from it and stays usable.
        Using Bild As System.Drawing.Image = System.Drawing.Image.FromFile(DateiName)
            TexturBuffer = New System.Drawing.Bitmap(Bild)
        End Using

        ZähleTex = 0
        StartY = 0

        For YL = 1 To 6
            StartX = 0
            For XL = 1 To 10
                TexturPotX(ZähleTex) = StartX
                TexturPotY(ZähleTex) = StartY
                StartX = StartX + 32
                ZähleTex = ZähleTex + 1
            Next XL
            StartY = StartY + 32
        Next YL

    End Sub

    ''' <summary>
    ''' InitTexturVorschau must have run first, since both fields are dereferenced without a Nothing
    ''' check.
    ''' </summary>
    Public Sub DeInitTexturVorschau()
        TexturShower.Dispose()
        TexturShower = Nothing
        TexturBuffer.Dispose()
        TexturBuffer = Nothing
    End Sub

    ''' <summary>
    ''' Gives slots 0..255 the grid positions that satisfy slot = X + Z*8 + Y*64, with X and Z in
    ''' 0..7 and Y in 0..3. For example, slot 83 = 64 + 2*8 + 3 gets (3, 1, 2). Slot 256 keeps
    ''' whatever position it had.
    ''' </summary>
    Public Sub InitPosition()
        Dim StartX As Single
        Dim StartY As Single
        Dim StartZ As Single
        Dim XL As Integer
        Dim YL As Integer
        Dim ZL As Integer
        Dim ZähleBauteil As Integer

        ZähleBauteil = 0 : StartY = 0
        For YL = 1 To 4
            StartZ = 0
            For ZL = 1 To 8
                StartX = 0
                For XL = 1 To 8
                    BauteilPositionX(ZähleBauteil) = StartX
                    BauteilPositionY(ZähleBauteil) = StartY
                    BauteilPositionZ(ZähleBauteil) = StartZ
                    StartX = StartX + 1
                    ZähleBauteil = ZähleBauteil + 1
                Next XL
                StartZ = StartZ + 1
            Next ZL
            StartY = StartY + 1
        Next YL
    End Sub

    ''' <summary>
    ''' Empties the level: the light becomes black, and every slot 0..256 gets a blank Cog, zero
    ''' rotations, cleared flags, texture 0 and shape code 8, which draws nothing. Positions are not
    ''' touched, so the grid from InitPosition survives.
    ''' </summary>
    Public Sub FloodLev()
        Dim ZähleBauteil As Integer

        LichtRot = 0
        LichtGrün = 0
        LichtBlau = 0

        For ZähleBauteil = 0 To 256

            BauteilCog(ZähleBauteil) = ""
            BauteilCogXR(ZähleBauteil) = 0
            BauteilCogYR(ZähleBauteil) = 0
            BauteilCogZR(ZähleBauteil) = 0

            BauteilBuffer(ZähleBauteil) = 8
            BauteilTextur(ZähleBauteil) = 0
            BauteilFlagA(ZähleBauteil) = False
            BauteilFlagB(ZähleBauteil) = False
            BauteilPositionXR(ZähleBauteil) = 0
            BauteilPositionYR(ZähleBauteil) = 0
            BauteilPositionZR(ZähleBauteil) = 0
        Next ZähleBauteil
    End Sub

    Public Sub ShowMain()
        MYMULTI.camWeltPositionX = 0.5#
        MYMULTI.camWeltPositionY = 0.5#
        MYMULTI.camWeltPositionZ = -0.5#
        MYMULTI.camRotatedX = 90
        MYMULTI.camRotatedY = 90
        MYMULTI.SetzeViewCam(MYMULTI.camRotatedX, MYMULTI.camRotatedY)
        MYMULTI.SetzeAllgemeinesLicht(Drawing.Color.White)

        Texter = "close to exit"

        ' The loop draws these 36 vertices as 12 primitives with texture 0 every frame, and buffer
        ' 1 is released once the loop ends.
        MYMULTI.MakeWürfel(-1#, -1#, -1#, 10#, 6#, 10#, MyBegrenzerBuffer, 0, True)
        MYMULTI.ErstelleVertexBuffer(1, 36)
        MYMULTI.ÜbergabeDrawPrimitive(1, MyBegrenzerBuffer, 0, 36)

        Dim BauteilIndex As Integer

        Do
            MYMULTI.StartSynchronisation(False)

            MYMULTI.SetzeTextur(0)
            MYMULTI.RenderPolygon(1, 0, 12)

            ' Saving the position before this frame's moves lets the collision test below undo
            ' them.
            MYMULTI.camWeltPositionXBackup = MYMULTI.camWeltPositionX
            MYMULTI.camWeltPositionYBackup = MYMULTI.camWeltPositionY
            MYMULTI.camWeltPositionZBackup = MYMULTI.camWeltPositionZ

            MYMULTI.SchaueCam(0.05, 5)
            MoveMouseCam(0.25, 5, 1)

            ' The box spans (-0.5,-0.5,-0.5) to (8.5,4.5,8.5), half a unit beyond the 8×4×8 grid.
            ' A True result puts the camera back where it stood before this frame's moves.
            If MYMULTI.RaumCollision(New Microsoft.DirectX.Vector3(-0.5, -0.5, -0.5), New Microsoft.DirectX.Vector3(8.5, 4.5, 8.5), New Microsoft.DirectX.Vector3(MYMULTI.camWeltPositionX, MYMULTI.camWeltPositionY, MYMULTI.camWeltPositionZ)) = True Then
                MYMULTI.camWeltPositionX = MYMULTI.camWeltPositionXBackup
                MYMULTI.camWeltPositionY = MYMULTI.camWeltPositionYBackup
                MYMULTI.camWeltPositionZ = MYMULTI.camWeltPositionZBackup
            End If

            ' For example, pointer (3, 1, 2) gives 3 + 2*8 + 1*64 = 83. The index stays in 0..255
            ' only while X and Z are in 0..7 and Y is in 0..3. With Option Strict Off, the Single
            ' sum is rounded when stored into the Integer.
            If BM = 1 Then
                BauteilIndex = MausZeigerX + MausZeigerZ * 8 + MausZeigerY * 64

                If WahlMod = True Then
                    BauteilBuffer(BauteilIndex) = WahlObj
                    BauteilTextur(BauteilIndex) = DummyTextur
                    BauteilFlagA(BauteilIndex) = DummyFlagA
                    BauteilFlagB(BauteilIndex) = DummyFlagB

                    BauteilPositionXR(BauteilIndex) = DummyRX
                    BauteilPositionYR(BauteilIndex) = DummyRY
                    BauteilPositionZR(BauteilIndex) = DummyRZ
                Else
                    BauteilCog(BauteilIndex) = DummyString
                    BauteilCogXR(BauteilIndex) = DummyCRX
                    BauteilCogYR(BauteilIndex) = DummyCRY
                    BauteilCogZR(BauteilIndex) = DummyCRZ
                End If
                ' Resetting BM to 0 makes each BM = 1 produce one write.
                Beep()
                BM = 0
            End If

            ' Drawing order is placed slots first, then DoEvents lets pending window messages run
            ' (these can change the input fields and Weiter). Cog markers come next, then the
            ' preview at the pointer.
            DrawObjeckte()
            System.Windows.Forms.Application.DoEvents()
            DrawMarker()

            If WahlMod = True Then
                DrawObjecktTemp(WahlObj, MausZeigerX, MausZeigerY, MausZeigerZ, DummyRX, DummyRY, DummyRZ, WahlTex)
            Else
                MYMULTI.MarkerBox(MausZeigerX + 0.5, MausZeigerY + 0.5, MausZeigerZ + 0.5, 0.025, 0.025, 0.025, 8)
            End If

            ' These eight arrows mark the corners of the pointer's cell, from (X,Y,Z) to
            ' (X+1,Y+1,Z+1).
            MYMULTI.MarkerPfeil(MausZeigerX, MausZeigerY, MausZeigerZ, 4, 5)
            MYMULTI.MarkerPfeil(MausZeigerX + 1, MausZeigerY, MausZeigerZ, 4, 5)
            MYMULTI.MarkerPfeil(MausZeigerX + 1, MausZeigerY + 1, MausZeigerZ, 4, 5)
            MYMULTI.MarkerPfeil(MausZeigerX, MausZeigerY + 1, MausZeigerZ, 4, 5)

            MYMULTI.MarkerPfeil(MausZeigerX, MausZeigerY, MausZeigerZ + 1, 4, 5)
            MYMULTI.MarkerPfeil(MausZeigerX + 1, MausZeigerY, MausZeigerZ + 1, 4, 5)
            MYMULTI.MarkerPfeil(MausZeigerX + 1, MausZeigerY + 1, MausZeigerZ + 1, 4, 5)
            MYMULTI.MarkerPfeil(MausZeigerX, MausZeigerY + 1, MausZeigerZ + 1, 4, 5)

            MYMULTI.BerechneCam()
            MYMULTI.TextAusgabe(0, 5, Texter, True)
            MYMULTI.EndeSynchronisation(MKMULTIWIN.mMKMULTI.FRAMES.F40)
        Loop While Weiter = False

        MYMULTI.FreigabeVertexBuffer(1)
    End Sub

    ''' <summary>
    ''' BM chooses the mode: 3 rotates, 2 moves vertically through GoViewCamD/U, and 0 moves along
    ''' camRotatedX through GoViewCamB/F. Any other value only clears the inputs. The three
    ''' direction fields are cleared at the end, so each input acts on one frame.
    ''' </summary>
    Public Sub MoveMouseCam(ByVal SP As Single, ByVal RX As Short, ByVal RY As Short)

        If BM = 3 Then
            ' With RX 5, 358 becomes 363, which is above 360 and wraps to 0, not 3. In the other
            ' direction, 2 becomes -3 and wraps to 360.
            If MMWX = -1 Then
                MYMULTI.camRotatedX = MYMULTI.camRotatedX + RX
                If MYMULTI.camRotatedX > 360 Then
                    MYMULTI.camRotatedX = 0
                End If
            End If

            If MMWX = 1 Then
                MYMULTI.camRotatedX = MYMULTI.camRotatedX - RX
                If MYMULTI.camRotatedX < 0 Then
                    MYMULTI.camRotatedX = 360
                End If
            End If

            ' camRotatedY is clamped to 0..180 instead of wrapping.
            If MMWY = -1 Then
                MYMULTI.camRotatedY = MYMULTI.camRotatedY - RY
                If MYMULTI.camRotatedY <= 0 Then
                    MYMULTI.camRotatedY = 0
                End If
            End If

            If MMWY = 1 Then
                MYMULTI.camRotatedY = MYMULTI.camRotatedY + RY
                If MYMULTI.camRotatedY >= 180 Then
                    MYMULTI.camRotatedY = 180
                End If
            End If
        End If

        If BM = 2 Then
            If MMWZ = -1 Then
                MYMULTI.GoViewCamD(SP)
            End If

            If MMWZ = 1 Then
                MYMULTI.GoViewCamU(SP)
            End If
        End If

        If BM = 0 Then
            If MMWZ = -1 Then
                MYMULTI.GoViewCamB(MYMULTI.camRotatedX, SP)
            End If

            If MMWZ = 1 Then
                MYMULTI.GoViewCamF(MYMULTI.camRotatedX, SP)
            End If
        End If

        MMWX = 0
        MMWY = 0
        MMWZ = 0
    End Sub

    ''' <summary>
    ''' Covers slots 0..255 and puts a small box at the centre of each slot whose Cog is neither
    ''' empty nor "Default".
    ''' </summary>
    Public Sub DrawMarker()
        Dim N As Integer
        Dim CogN As String
        Dim XT As Single
        Dim YT As Single
        Dim ZT As Single

        For N = 0 To 255
            XT = BauteilPositionX(N)
            YT = BauteilPositionY(N)
            ZT = BauteilPositionZ(N)

            CogN = BauteilCog(N)
            If CogN = "" Or CogN = "Default" Then
            Else
                MYMULTI.MarkerBox(XT + 0.5, YT + 0.5, ZT + 0.5, 0.025, 0.025, 0.025, 8)
            End If
        Next N
    End Sub

    ''' <summary>
    ''' Draws slots 0..255 through DrawObjecktTemp, using material 1 where FlagB is set. Material
    ''' goes back to 0 after each slot, so markers and the preview drawn later use material 0. FlagA
    ''' is not read here.
    ''' </summary>
    Public Sub DrawObjeckte()
        Dim N As Integer
        Dim B As Integer
        Dim T As Integer
        Dim XT As Single
        Dim YT As Single
        Dim ZT As Single
        Dim XTR As Integer
        Dim YTR As Integer
        Dim ZTR As Integer
        Dim F As Boolean

        For N = 0 To 255
            XT = BauteilPositionX(N)
            YT = BauteilPositionY(N)
            ZT = BauteilPositionZ(N)

            F = BauteilFlagB(N)
            B = BauteilBuffer(N)
            T = BauteilTextur(N)
            XTR = BauteilPositionXR(N)
            YTR = BauteilPositionYR(N)
            ZTR = BauteilPositionZR(N)

            If F = False Then
                MYMULTI.SetzeMaterial(0)
            Else
                MYMULTI.SetzeMaterial(1)
            End If

            DrawObjecktTemp(B, XT, YT, ZT, XTR, YTR, ZTR, T)

            MYMULTI.SetzeMaterial(0)
        Next N
    End Sub

    ''' <summary>
    ''' Maps a shape code to a MYMULTI draw call with the same position, rotation and texture. Codes
    ''' 8, 9 and anything above 36 draw nothing. Codes 16 and 21 call the same routine, as do 17 and
    ''' 22.
    ''' </summary>
    Public Sub DrawObjecktTemp(ByVal N As Byte, ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
        Select Case N
            Case 0 : MYMULTI.DrawBoden(X, Y, Z, RX, RY, RZ, T)
            Case 1 : MYMULTI.DrawDecke(X, Y, Z, RX, RY, RZ, T)
            Case 2 : MYMULTI.DrawDiagonal(X, Y, Z, RX, RY, RZ, T)
            Case 3 : MYMULTI.DrawHinten(X, Y, Z, RX, RY, RZ, T)
            Case 4 : MYMULTI.DrawEckHintenRechte(X, Y, Z, RX, RY, RZ, T)
            Case 5 : MYMULTI.DrawEckLinkeHinten(X, Y, Z, RX, RY, RZ, T)
            Case 6 : MYMULTI.DrawEckLinkeVorne(X, Y, Z, RX, RY, RZ, T)
            Case 7 : MYMULTI.DrawEckVorneRechte(X, Y, Z, RX, RY, RZ, T)
            Case 8
            Case 9
            Case 10 : MYMULTI.DrawKreuz(X, Y, Z, RX, RY, RZ, T)
            Case 11 : MYMULTI.DrawKugel(X, Y, Z, RX, RY, RZ, T)
            Case 12 : MYMULTI.DrawLinke(X, Y, Z, RX, RY, RZ, T)
            Case 13 : MYMULTI.DrawLinkeRechte(X, Y, Z, RX, RY, RZ, T)
            Case 14 : MYMULTI.DrawLOECK(X, Y, Z, RX, RY, RZ, T)
            Case 15 : MYMULTI.DrawLUECK(X, Y, Z, RX, RY, RZ, T)
            Case 16 : MYMULTI.DrawOtherROECK(X, Y, Z, RX, RY, RZ, T)
            Case 17 : MYMULTI.DrawOtherRUECK(X, Y, Z, RX, RY, RZ, T)
            Case 18 : MYMULTI.DrawOtherDiagonal(X, Y, Z, RX, RY, RZ, T)
            Case 19 : MYMULTI.DrawOtherLOECK(X, Y, Z, RX, RY, RZ, T)
            Case 20 : MYMULTI.DrawOtherLUECK(X, Y, Z, RX, RY, RZ, T)
            Case 21 : MYMULTI.DrawOtherROECK(X, Y, Z, RX, RY, RZ, T)
            Case 22 : MYMULTI.DrawOtherRUECK(X, Y, Z, RX, RY, RZ, T)
            Case 23 : MYMULTI.DrawOtherSchräge(X, Y, Z, RX, RY, RZ, T)
            Case 24 : MYMULTI.DrawOtherTriagonal(X, Y, Z, RX, RY, RZ, T)
            Case 25 : MYMULTI.DrawRechte(X, Y, Z, RX, RY, RZ, T)
            Case 26 : MYMULTI.DrawROECK(X, Y, Z, RX, RY, RZ, T)
            Case 27 : MYMULTI.DrawRUECK(X, Y, Z, RX, RY, RZ, T)
            Case 28 : MYMULTI.DrawSchräge(X, Y, Z, RX, RY, RZ, T)
            Case 29 : MYMULTI.DrawTriagonal(X, Y, Z, RX, RY, RZ, T)
            Case 30 : MYMULTI.DrawViereck(X, Y, Z, RX, RY, RZ, T)
            Case 31 : MYMULTI.DrawVorne(X, Y, Z, RX, RY, RZ, T)
            Case 32 : MYMULTI.DrawVorneHinten(X, Y, Z, RX, RY, RZ, T)
            Case 33 : MYMULTI.DrawWürfel(X, Y, Z, RX, RY, RZ, T)
            Case 34 : MYMULTI.DrawWürfelOben(X, Y, Z, RX, RY, RZ, T)
            Case 35 : MYMULTI.DrawWürfelUnten(X, Y, Z, RX, RY, RZ, T)
            Case 36 : MYMULTI.DrawZylinder(X, Y, Z, RX, RY, RZ, T)
        End Select
    End Sub

    ''' <summary>
    ''' Each record holds a name, width, height and flag, and is loaded from APIPath &amp; "bmp\"
    ''' into slot MaximalTextur. Slots are therefore numbered from 0 in file order, and
    ''' MaximalTextur ends as the record count (three records give 3). A flag of 0 passes False, and
    ''' any other value passes True.
    ''' </summary>
    Public Sub LeseTexturListe(ByVal DateiName As String)
        Dim DataBuf As Byte
        Dim NameBuf As String

        Dim NamenBuf As String
        Dim Breite As Integer
        Dim Höhe As Integer

        MaximalTextur = 0

        ' File number 1 is also used by LeseLevel and SichereLevel, so only one of these can be
        ' open at a time. An error closes it before it goes on to the caller.
        On Error GoTo Fehler
        FileOpen(1, DateiName, OpenMode.Input, OpenAccess.Read, OpenShare.Default)

        While Not EOF(1)
            Input(1, NameBuf)
            Input(1, Breite)
            Input(1, Höhe)
            Input(1, DataBuf)
            NamenBuf = APIPath & "bmp\" & NameBuf
            If DataBuf = 0 Then
                MYMULTI.LeseTextur(MaximalTextur, NamenBuf, Breite, Höhe, False)
            Else
                MYMULTI.LeseTextur(MaximalTextur, NamenBuf, Breite, Höhe, True)
            End If
            MaximalTextur = MaximalTextur + 1
        End While

        FileClose(1)
        Exit Sub

Fehler:
        FileClose(1)
        Throw Err.GetException()
    End Sub

    Public Sub LöscheTexturListe()
        Dim ZählerTex As Integer

        ' The bound is inclusive: after three textures (slots 0..2) this calls LöscheTextur for 0,
        ' 1, 2 and 3.
        For ZählerTex = 0 To MaximalTextur
            MYMULTI.LöscheTextur(ZählerTex)
        Next ZählerTex

        MaximalTextur = 0
    End Sub

    ''' <summary>
    ''' Applies the three light bytes as the ambient light, with LeseLevel calling it after loading.
    ''' </summary>
    Public Sub MakeLicht()
        MYMULTI.SetzeAllgemeinesLicht(Drawing.Color.FromArgb(LichtRot, LichtGrün, LichtBlau))
    End Sub

    ''' <summary>
    ''' Reads in exactly SichereLevel's order: three light bytes, then 14 fields for each of the 257
    ''' slots. The stored positions replace InitPosition's grid.
    ''' </summary>
    Public Sub LeseLevel(ByVal DateiName As String)
        Dim ZähleBauteil As Integer

        ' Every error moves on to the next statement instead of stopping, so FileClose and
        ' MakeLicht still run.
        On Error Resume Next

        FileOpen(1, DateiName, OpenMode.Input, OpenAccess.Read, OpenShare.Default)

        Input(1, LichtRot)
        Input(1, LichtGrün)
        Input(1, LichtBlau)

        For ZähleBauteil = 0 To 256
            Input(1, BauteilCog(ZähleBauteil))
            Input(1, BauteilCogXR(ZähleBauteil))
            Input(1, BauteilCogYR(ZähleBauteil))
            Input(1, BauteilCogZR(ZähleBauteil))
            Input(1, BauteilBuffer(ZähleBauteil))
            Input(1, BauteilTextur(ZähleBauteil))
            Input(1, BauteilFlagA(ZähleBauteil))
            Input(1, BauteilFlagB(ZähleBauteil))
            Input(1, BauteilPositionX(ZähleBauteil))
            Input(1, BauteilPositionY(ZähleBauteil))
            Input(1, BauteilPositionZ(ZähleBauteil))
            Input(1, BauteilPositionXR(ZähleBauteil))
            Input(1, BauteilPositionYR(ZähleBauteil))
            Input(1, BauteilPositionZR(ZähleBauteil))
        Next ZähleBauteil

        FileClose(1)

        MakeLicht()
    End Sub

    ''' <summary>
    ''' OpenMode.Output replaces an existing file. Writing one value per line gives 3 + 257×14 =
    ''' 3601 lines, in the order LeseLevel expects.
    ''' </summary>
    Public Sub SichereLevel(ByVal DateiName As String)
        Dim ZähleBauteil As Integer

        ' A write error closes the file and goes on to the caller, so a level not saved is not
        ' reported as saved.
        On Error GoTo Fehler

        FileOpen(1, DateiName, OpenMode.Output, OpenAccess.Write, OpenShare.Default)

        PrintLine(1, LichtRot)
        PrintLine(1, LichtGrün)
        PrintLine(1, LichtBlau)

        For ZähleBauteil = 0 To 256
            PrintLine(1, BauteilCog(ZähleBauteil))
            PrintLine(1, BauteilCogXR(ZähleBauteil))
            PrintLine(1, BauteilCogYR(ZähleBauteil))
            PrintLine(1, BauteilCogZR(ZähleBauteil))
            PrintLine(1, BauteilBuffer(ZähleBauteil))
            PrintLine(1, BauteilTextur(ZähleBauteil))
            PrintLine(1, BauteilFlagA(ZähleBauteil))
            PrintLine(1, BauteilFlagB(ZähleBauteil))
            PrintLine(1, BauteilPositionX(ZähleBauteil))
            PrintLine(1, BauteilPositionY(ZähleBauteil))
            PrintLine(1, BauteilPositionZ(ZähleBauteil))
            PrintLine(1, BauteilPositionXR(ZähleBauteil))
            PrintLine(1, BauteilPositionYR(ZähleBauteil))
            PrintLine(1, BauteilPositionZR(ZähleBauteil))
        Next ZähleBauteil

        FileClose(1)
        Exit Sub

Fehler:
        FileClose(1)
        Throw Err.GetException()
    End Sub

End Module
