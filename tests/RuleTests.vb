''' <summary>
''' The rules, branches and error paths that the editor's jobs rest on.
''' </summary>
Public Class RuleTests
    <Fact>
    Public Sub InitPosition_gives_every_cell_index_X_plus_Z8_plus_Y64_its_position()
        Neu()
        For N As Integer = 0 To 255
            Assert.Equal(CSng(N Mod 8), BauteilPositionX(N))
            Assert.Equal(CSng(N \ 64), BauteilPositionY(N))
            Assert.Equal(CSng((N \ 8) Mod 8), BauteilPositionZ(N))
        Next N
    End Sub

    <Fact>
    Public Sub Level_reads_back_as_written_and_a_short_file_keeps_what_it_lacks()
        Neu()
        Dim Ordner As String = NeuerOrdner()
        LichtRot = 1 : LichtGrün = 2 : LichtBlau = 255
        BauteilCog(0) = "door" : BauteilCogXR(0) = 45 : BauteilCogYR(0) = -1 : BauteilCogZR(0) = 360
        BauteilBuffer(0) = 36 : BauteilTextur(0) = 59 : BauteilFlagA(0) = True : BauteilFlagB(0) = True
        BauteilPositionX(256) = 1.5 : BauteilPositionY(256) = -0.25 : BauteilPositionZ(256) = 7
        BauteilPositionXR(256) = 90 : BauteilPositionYR(256) = 180 : BauteilPositionZR(256) = 270
        BauteilCog(256) = "last"
        SichereLevel(Ordner & "a.lev")
        ' FloodLev and InitPosition overwrite the state in memory, so the values asserted below
        ' can only have come back through LeseLevel.
        FloodLev()
        InitPosition()
        ' Cell 256 lies outside the 0 to 255 grid, so it is zeroed by hand to prove that the file
        ' restores its X.
        BauteilPositionX(256) = 0
        LeseLevel(Ordner & "a.lev")
        Assert.Equal({1, 2, 255}, {CInt(LichtRot), CInt(LichtGrün), CInt(LichtBlau)})
        Assert.Equal({"door", "", "last"}, {BauteilCog(0), BauteilCog(1), BauteilCog(256)})
        Assert.Equal({45S, -1S, 360S}, {BauteilCogXR(0), BauteilCogYR(0), BauteilCogZR(0)})
        ' Cell 1 was never set, so 8 and 0 are the values it holds after the flood and read, not
        ' written ones.
        Assert.Equal({36, 59, 8, 0}, {CInt(BauteilBuffer(0)), BauteilTextur(0), CInt(BauteilBuffer(1)), BauteilTextur(1)})
        Assert.Equal({True, True, False}, {BauteilFlagA(0), BauteilFlagB(0), BauteilFlagA(1)})
        Assert.Equal({1.5F, -0.25F, 7.0F}, {BauteilPositionX(256), BauteilPositionY(256), BauteilPositionZ(256)})
        Assert.Equal({3.0F, 1.0F, 2.0F}, {BauteilPositionX(83), BauteilPositionY(83), BauteilPositionZ(83)})
        Assert.Equal({90S, 180S, 270S}, {BauteilPositionXR(256), BauteilPositionYR(256), BauteilPositionZR(256)})

        ' Five lines fill only the three light channels, the cog of cell 0 and its first cog
        ' rotation. Every later field must keep the value from the previous read, as the -1, 36,
        ' 59 and "last" checks show.
        IO.File.WriteAllLines(Ordner & "kurz.lev", {"10", "20", "30", "kurz", "5"})
        LeseLevel(Ordner & "kurz.lev")
        Assert.Equal(Color.FromArgb(10, 20, 30), MYMULTI.Licht)
        Assert.Equal({"kurz", "last"}, {BauteilCog(0), BauteilCog(256)})
        Assert.Equal({5S, -1S}, {BauteilCogXR(0), BauteilCogYR(0)})
        Assert.Equal({36, 59}, {CInt(BauteilBuffer(0)), BauteilTextur(0)})

        ' A missing file must neither throw out of LeseLevel nor change any state.
        LeseLevel(Ordner & "fehlt.lev")
        Assert.Equal("kurz", BauteilCog(0))
        Assert.Equal(Color.FromArgb(10, 20, 30), MYMULTI.Licht)
    End Sub

    <Fact>
    Public Sub Texture_tiles_run_ten_a_row_of_32_pixels()
        InitTexturVorschau("Textur.bmp")
        DeInitTexturVorschau()
        ' Tile n sits at ((n Mod 10) * 32, (n \ 10) * 32). For example, tile 59 gives (9 * 32, 5 *
        ' 32) = (288, 160).
        Assert.Equal({0, 0, 288, 0, 0, 32, 96, 32, 288, 160},
                     {TexturPotX(0), TexturPotY(0), TexturPotX(9), TexturPotY(9), TexturPotX(10), TexturPotY(10),
                      TexturPotX(13), TexturPotY(13), TexturPotX(59), TexturPotY(59)}.Select(Function(V) CInt(V)))
    End Sub

    <Fact>
    Public Sub Camera_turn_wraps_at_0_and_360_tilt_clamps_to_0_180_and_only_one_notch_moves()
        Neu()
        BM = 3
        MYMULTI.camRotatedX = 358 : MYMULTI.camRotatedY = 2
        MMWX = -1 : MMWY = -1
        ' Near the limits, one move must land exactly on 0 or 360 for the turn and clamp to 0 or
        ' 180 for the tilt, never beyond.
        MoveMouseCam(0.25, 5, 5)
        Assert.Equal({0.0F, 0.0F}, {MYMULTI.camRotatedX, MYMULTI.camRotatedY})
        ' The move clears all pending notch counts.
        Assert.Equal({0, 0, 0}, {MMWX, MMWY, MMWZ})
        MMWX = 1 : MMWY = 1 : MYMULTI.camRotatedX = 3 : MYMULTI.camRotatedY = 178
        MoveMouseCam(0.25, 5, 5)
        Assert.Equal({360.0F, 180.0F}, {MYMULTI.camRotatedX, MYMULTI.camRotatedY})

        Using F As New EDITFORM
            ' A delta of 240 is two notches and must be ignored, while -120 is exactly one notch
            ' down.
            Auslösen(F, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 240))
            Assert.Equal(0, MMWZ)
            Auslösen(F, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
            Assert.Equal(-1, MMWZ)
        End Using
    End Sub

    <Fact>
    Public Sub Parts_8_9_and_above_36_draw_nothing_every_other_draws_once()
        For N As Integer = 0 To 40
            ' The log is cleared each pass, so the count reflects a single DrawObjecktTemp call.
            MYMULTI.Protokoll.Clear()
            DrawObjecktTemp(CByte(N), 1, 2, 3, 0, 0, 0, 4)
            Assert.Equal(If(N = 8 Or N = 9 Or N > 36, 0, 1), MYMULTI.Protokoll.Count)
        Next N
    End Sub

    <Fact>
    Public Sub Registry_round_trip_that_the_licence_rests_on()
        Dim Ablage As New cUSERREG
        Ablage.EintragReg("SimpleMapED.Tests", "Eman", "5353")
        Assert.Equal("5353", Ablage.LeseReg("SimpleMapED.Tests", "Eman"))
        Ablage.LöscheReg("SimpleMapED.Tests")
        ' After the key is deleted, reading the value gives an empty string rather than failing.
        Assert.Equal("", Ablage.LeseReg("SimpleMapED.Tests", "Eman"))
    End Sub

    <Fact>
    Public Sub Cog_dialog_cancelled_after_a_pick_gives_Default()
        Dim Ordner As String = NeuerOrdner()
        IO.File.WriteAllText(Ordner & "door.txt", "")
        Using F As New EDITFORM
            ' The first dialog picks the file. Cancelling the second must reset both the text box
            ' and DummyString to "Default" instead of keeping the earlier pick.
            Modal(Sub() Auslösen(F.CocText, "OnDoubleClick", EventArgs.Empty), Bestätige(Ordner & "door.txt"))
            Modal(Sub() Auslösen(F.CocText, "OnDoubleClick", EventArgs.Empty), Sub(Fenster As Form) Klicke(Fenster, "Cancel"))
            Assert.Equal("Default", F.CocText.Text)
            Assert.Equal("Default", DummyString)
        End Using
    End Sub
End Class
