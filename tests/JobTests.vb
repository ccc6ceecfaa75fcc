Imports System.ComponentModel

''' <summary>
''' One test a job of the editor, through its own code as EDITFORM and mEditModul join it.
''' They run from the build's output folder, where Textur.bmp and textur.txt lie.
''' </summary>
Public Class JobTests
    <Fact>
    Public Sub Start_CheckEXE_refuses_an_executable_that_is_not_the_expected_one()
        ' NeuerOrdner returns a fresh temp folder that already ends in a separator, so a file name
        ' can be appended directly.
        Dim Ordner As String = NeuerOrdner()
        ' The file under test is a renamed copy of the assembly that holds EDITFORM. With mask and
        ' algorithm at &HFFF and the number &H21000, CheckEXE is expected to reject it.
        IO.File.Copy(GetType(EDITFORM).Assembly.Location, Ordner & "SimpleMapED.exe")
        Dim Prüfer As New cOTHERUSERREG With {.Maske = &HFFF, .Algo = &HFFF}
        Assert.False(Prüfer.CheckEXE(Ordner & "SimpleMapED.exe", "SimpleMapED.exe", &H21000))
    End Sub

    <Fact>
    Public Sub ShowMain_draws_room_parts_markers_cursor_arrows_and_text_paced()
        ' Cell 0 holds part 33 with texture 4, cell 9 holds only a script name, and part 11 with
        ' texture 2 is chosen at cursor 2,1,3. Each of these is looked for in the frame's record
        ' below.
        Neu()
        BauteilBuffer(0) = 33 : BauteilTextur(0) = 4
        BauteilCog(9) = "door"
        WahlObj = 11 : WahlTex = 2
        MausZeigerX = 2 : MausZeigerY = 1 : MausZeigerZ = 3
        ' If the frame is paced with FRAMES.F40, the stub sleeps until 1000 \ 40 = 25 ms have
        ' passed since StartSynchronisation. The bound of 20 ms stays below that.
        Dim Uhr As Stopwatch = Stopwatch.StartNew()
        ShowMain()
        Assert.True(Uhr.ElapsedMilliseconds >= 20)
        ' Only StartSynchronisation clears Protokoll, so after ShowMain it still holds that
        ' frame's draw calls in order.
        Dim Bild As List(Of MKMULTIWIN.Zeichnung) = MYMULTI.Protokoll
        ' The stub logs RenderPolygon at the first corner of the vertex buffer, and this entry is
        ' expected before any part is drawn.
        Assert.Equal("RenderPolygon", Bild(0).Name)
        Assert.Contains(Bild, Function(E) E.Name = "DrawWürfel" AndAlso E.X = 0 AndAlso E.Textur = 4)
        Assert.Contains(Bild, Function(E) E.Name = "MarkerBox" AndAlso E.X = 1.5 AndAlso E.Z = 1.5)
        Assert.Contains(Bild, Function(E) E.Name = "DrawKugel" AndAlso E.X = 2 AndAlso E.Y = 1 AndAlso E.Z = 3 AndAlso E.Textur = 2)
        Assert.Equal(8, Bild.Where(Function(E) E.Name = "MarkerPfeil").Count())
        ' TextAusgabe logs its text after the prefix "TextAusgabe:". Being the last entry means
        ' the text is drawn after everything else in the frame.
        Assert.Equal("TextAusgabe:close to exit", Bild.Last().Name)
        ' FreigabeVertexBuffer removes the buffer's key, so an empty dictionary shows that the
        ' frame freed each vertex buffer it created.
        Assert.Empty(MYMULTI.Buffer)
    End Sub

    <Fact>
    Public Sub Mouse_turns_moves_and_the_room_holds_the_camera()
        Neu()
        Using F As New EDITFORM
            ' The stub's camera calls never touch camRotatedX or camRotatedY. So 95 and 91 are
            ' angles the editor writes itself after this middle-button move to X -5, Y 5, checked
            ' after the next ShowMain.
            Auslösen(F.MYVIEWPORT, "OnMouseMove", New MouseEventArgs(MouseButtons.Middle, 0, -5, 5, 0))
            ShowMain()
            Assert.Equal(95.0F, MYMULTI.camRotatedX)
            Assert.Equal(91.0F, MYMULTI.camRotatedY)

            ' In the stub, GoViewCamU and GoViewCamD only add or subtract the step on
            ' camWeltPositionY. 0.75 is the Y expected after one wheel notch of 120 with the right
            ' button held.
            Auslösen(F, "OnMouseWheel", New MouseEventArgs(MouseButtons.Right, 0, 0, 0, 120))
            ShowMain()
            Assert.Equal(0.75F, MYMULTI.camWeltPositionY)

            ' The plain-wheel steps below expect BM at 0, so the button state is cleared by hand.
            BM = 0
            Auslösen(F, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
            ShowMain()
            ' In the stub, Z moves only through GoViewCamF's sine term, which is not exact in
            ' Single, so this check allows 4 decimal places.
            Assert.Equal(-0.25F, MYMULTI.camWeltPositionZ, 4)

            Auslösen(F, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
            ShowMain()
            ' A notch the other way is expected to take Z on to -0.5, a further 0.25 in the same
            ' direction.
            Assert.Equal(-0.5F, MYMULTI.camWeltPositionZ)
        End Using
    End Sub

    <Fact>
    Public Sub Scrollbars_choose_the_cell_and_the_info_line_shows_it()
        Neu()
        Using F As New EDITFORM
            ' Scrolle sets Value and then raises OnScroll, as dragging the thumb does, so the
            ' editor's scroll handlers run.
            Scrolle(F.XScroll, 3) : Scrolle(F.YScroll, 1) : Scrolle(F.ZScroll, 2)
            Assert.Equal({3.0F, 1.0F, 2.0F}, {MausZeigerX, MausZeigerY, MausZeigerZ})
            ' These tests pair cursor 3,1,2 with cell 83. The timer tick is expected to show that
            ' cell as B:30 (its part), BT:7 (its texture) and C:door (its script), with rotations
            ' at 0 and flags False.
            BauteilBuffer(83) = 30 : BauteilTextur(83) = 7 : BauteilCog(83) = "door"
            Auslösen(F.OTHERTIMER, "OnTick", EventArgs.Empty)
            Assert.Equal("Info:  B:30 BT:7 BRX:0 BRY:0 BRZ:0 FA:False FB:False C:door CRX:0 CRY:0 CRZ:0", F.DUMMYTEXT.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Combo_chooses_the_part_by_its_list_index()
        Neu()
        Using F As New EDITFORM
            ' Setting SelectedIndex raises the change event with no click. The part number is
            ' expected to equal the list index.
            F.BauWahlCombo.SelectedIndex = 36
            Assert.Equal(CByte(36), WahlObj)
            Assert.Equal("Zylinder", F.SHOWWAHLTEXT.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Rotation_scrollbars_set_the_part_rotation()
        Neu()
        Using F As New EDITFORM
            ' The rotations are kept as Short, and 360 is stored as it is rather than wrapped to
            ' 0.
            Scrolle(F.ScrollRX, 90) : Scrolle(F.ScrollRY, 180) : Scrolle(F.ScrollRZ, 360)
            Assert.Equal({90S, 180S, 360S}, {DummyRX, DummyRY, DummyRZ})
            Assert.Equal({"90", "180", "360"}, {F.RXTEXT.Text, F.RYTEXT.Text, F.RZTEXT.Text})
        End Using
    End Sub

    <Fact>
    Public Sub Flags_are_set_and_an_emissive_part_is_drawn_with_material_1()
        Neu()
        Using F As New EDITFORM
            ' The flags follow the check boxes at once, with no frame in between.
            F.AusrichtungCheck.Checked = True
            F.EmmesiveCheck.Checked = True
            Assert.True(DummyFlagA)
            Assert.True(DummyFlagB)
            F.EmmesiveCheck.Checked = False
            Assert.False(DummyFlagB)
        End Using
        ' Cells 1 and 2 both hold part 0, and only cell 1 has FlagB. The other cells keep what
        ' Neu's flood left and are expected to log nothing.
        BauteilBuffer(1) = 0 : BauteilFlagB(1) = True
        BauteilBuffer(2) = 0
        ' The record is cleared by hand because DrawObjeckte runs here without
        ' StartSynchronisation.
        MYMULTI.Protokoll.Clear()
        DrawObjeckte()
        ' Zeichne copies the current Material into each entry. So {1, 0} shows material 1 was set
        ' for cell 1 and set back to 0 before cell 2.
        Assert.Equal({1, 0}, MYMULTI.Protokoll.Select(Function(E) E.Material))
    End Sub

    <Fact>
    Public Sub Texture_list_fills_slots_and_scroller_paints_the_chosen_tile()
        Neu()
        ' APIPath points at the build output, where textur.txt lies, before the list is read.
        APIPath = AppDomain.CurrentDomain.BaseDirectory
        LeseTexturListe("textur.txt")
        Assert.Equal(3, MaximalTextur)
        Assert.Equal(3, MYMULTI.Texturen.Count)
        ' Backslashes in the stored path become this system's separator before the existence
        ' check.
        Assert.True(IO.File.Exists(MYMULTI.Texturen(2).Replace("\", IO.Path.DirectorySeparatorChar)))
        InitTexturVorschau("Textur.bmp")
        ' A red 32-pixel square is painted at 96,32 in the preview buffer, so the copied tile can
        ' be recognised.
        Using Pinsel As Graphics = Graphics.FromImage(TexturBuffer)
            Pinsel.FillRectangle(Brushes.Red, 96, 32, 32, 32)
        End Using
        Using F As New EDITFORM, Bild As New Bitmap(32, 32)
            Scrolle(F.TexturScroller, 13)
            Assert.Equal({13, 13}, {WahlTex, DummyTextur})
            Assert.Equal("13", F.TexturNummerText.Text)
            Using Zeichner As Graphics = Graphics.FromImage(Bild)
                Auslösen(F.TexturPicture, "OnPaint", New PaintEventArgs(Zeichner, New Rectangle(0, 0, 32, 32)))
            End Using
            ' Red at both (0,0) and (31,31) shows the whole 32 by 32 box came from that square,
            ' the place expected for tile 13.
            Assert.Equal(Color.Red.ToArgb(), Bild.GetPixel(0, 0).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), Bild.GetPixel(31, 31).ToArgb())
        End Using
        ' Freeing these again matters because all tests share the module state, and the assembly
        ' runs them one at a time.
        DeInitTexturVorschau()
        LöscheTexturListe()
    End Sub

    <Fact>
    Public Sub Mode_check_switches_the_cursor_between_part_and_script_marker()
        Neu()
        Using F As New EDITFORM
            ' With part 0 chosen and the check box cleared, the cursor is expected as a MarkerBox
            ' and not as DrawBoden.
            WahlObj = 0
            F.MODECHECK.Checked = False
            Assert.False(WahlMod)
            ShowMain()
            Assert.DoesNotContain(MYMULTI.Protokoll, Function(E) E.Name = "DrawBoden")
            Assert.Contains(MYMULTI.Protokoll, Function(E) E.Name = "MarkerBox")
            F.MODECHECK.Checked = True
            Assert.True(WahlMod)
        End Using
    End Sub

    <Fact>
    Public Sub Cog_script_takes_the_bare_file_name_and_its_rotation()
        Neu()
        Dim Ordner As String = NeuerOrdner()
        IO.File.WriteAllText(Ordner & "door.txt", "")
        Using F As New EDITFORM
            ' Bestätige types the path into the dialog's file-name box and presses Open. Only the
            ' bare name, without folder or .txt, is expected back.
            Modal(Sub() Auslösen(F.CocText, "OnDoubleClick", EventArgs.Empty), Bestätige(Ordner & "door.txt"))
            Assert.Equal("door", F.CocText.Text)
            Assert.Equal("door", DummyString)
            ' A leading number is kept past trailing letters, and an empty box counts as 0.
            F.CocXText.Text = "45abc" : F.CogYText.Text = "" : F.CogZText.Text = "270"
            Assert.Equal({45S, 0S, 270S}, {DummyCRX, DummyCRY, DummyCRZ})
            F.MODECHECK.Checked = False
            ' Neu leaves the cursor at 0,0,0, so the script lands in cell 0. The module arrays
            ' still hold it after the form is disposed.
            Auslösen(F.MYVIEWPORT, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            ShowMain()
        End Using
        Assert.Equal("door", BauteilCog(0))
        Assert.Equal({45S, 0S, 270S}, {BauteilCogXR(0), BauteilCogYR(0), BauteilCogZR(0)})
    End Sub

    <Fact>
    Public Sub Left_click_places_the_chosen_part_in_the_next_frame()
        Neu()
        Using F As New EDITFORM
            WahlObj = 30 : DummyTextur = 5 : DummyFlagA = True : DummyFlagB = False
            DummyRX = 90 : DummyRY = 0 : DummyRZ = 180
            MausZeigerX = 3 : MausZeigerY = 1 : MausZeigerZ = 2
            ' The click is expected only to set BM. The next ShowMain writes the part and resets
            ' BM to 0.
            Auslösen(F.MYVIEWPORT, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.Equal(1, BM)
            ShowMain()
        End Using
        Assert.Equal(0, BM)
        Assert.Equal(CByte(30), BauteilBuffer(83))
        Assert.Equal(5, BauteilTextur(83))
        Assert.True(BauteilFlagA(83))
        Assert.Equal({90S, 0S, 180S}, {BauteilPositionXR(83), BauteilPositionYR(83), BauteilPositionZR(83)})
        ' The part placed in this frame is already in its record, drawn as DrawViereck at the
        ' cursor with texture 5.
        Assert.Contains(MYMULTI.Protokoll, Function(E) E.Name = "DrawViereck" AndAlso E.X = 3 AndAlso E.Y = 1 AndAlso E.Z = 2 AndAlso E.Textur = 5)
    End Sub

    <Fact>
    Public Sub Light_scrollbars_set_engine_light_preview_and_texts()
        Neu()
        Using F As New EDITFORM
            ' The stub's SetzeAllgemeinesLicht keeps the Color as given, so MYMULTI.Licht can be
            ' compared exactly.
            Scrolle(F.RSCROLLER, 200) : Scrolle(F.GSCROLLER, 100) : Scrolle(F.BSCROLLER, 50)
            Assert.Equal(Color.FromArgb(200, 100, 50), MYMULTI.Licht)
            Assert.Equal(Color.FromArgb(200, 100, 50), F.LPIC.BackColor)
            Assert.Equal({"200", "100", "50"}, {F.DLightXText.Text, F.DLightYText.Text, F.DLightZText.Text})
        End Using
    End Sub

    <Fact>
    Public Sub Flood_empties_map_and_light_after_confirmation()
        Neu()
        BauteilBuffer(5) = 33 : BauteilCog(5) = "door" : LichtRot = 9
        Using F As New EDITFORM
            ' Bestätige with an empty path just presses OK, because a message box has no combo box
            ' to fill.
            Modal(Sub() F.Flood.PerformClick(), Bestätige(""))
            Assert.Equal("Karte gelöscht ...", F.DUMMYTEXT.Text)
        End Using
        Assert.Equal(CByte(8), BauteilBuffer(5))
        Assert.Equal("", BauteilCog(5))
        Assert.Equal(CByte(0), LichtRot)
    End Sub

    <Fact>
    Public Sub Load_reads_the_level_and_the_light_controls_follow()
        Neu()
        Dim Datei As String = NeuerOrdner() & "karte.lev"
        LichtRot = 10 : LichtGrün = 20 : LichtBlau = 30
        ' The saved light and cell are flooded away, so their values can only come back through
        ' the load.
        BauteilBuffer(256) = 12
        SichereLevel(Datei)
        FloodLev()
        Using F As New EDITFORM
            Modal(Sub() F.Project.MenuItems(2).PerformClick(), Bestätige(Datei))
            Assert.Equal({10, 20, 30}, {F.RSCROLLER.Value, F.GSCROLLER.Value, F.BSCROLLER.Value})
            Assert.Equal({"10", "20", "30"}, {F.DLightXText.Text, F.DLightYText.Text, F.DLightZText.Text})
            Assert.Equal(Color.FromArgb(10, 20, 30), F.LPIC.BackColor)
            Assert.Equal("Karte geladen ...", F.DUMMYTEXT.Text)
            Assert.Equal(CByte(12), BauteilBuffer(256))
            Assert.Equal(Color.FromArgb(10, 20, 30), MYMULTI.Licht)
            ' A cancelled dialog after that load reads nothing.
            FloodLev()
            ' Message boxes get OK and the file dialog gets Cancel. Cell 256 must then stay at the
            ' 8 that FloodLev left.
            Modal(Sub() F.Project.MenuItems(2).PerformClick(), Sub(Fenster As Form) Klicke(Fenster, If(Fenster.Text = "Programm-Meldung", "OK", "Cancel")))
        End Using
        Assert.Equal(CByte(8), BauteilBuffer(256))
    End Sub

    <Fact>
    Public Sub Save_is_hidden_unlicensed_and_writes_light_then_257_cells()
        Neu()
        Dim Datei As String = NeuerOrdner() & "karte.lev"
        Dim Meldungen As New List(Of String)
        Using F As New EDITFORM
            Assert.False(F.SaveI.Visible)
            Assert.False(F.SaveI.Enabled)
            ' Behind the licence: a cancelled dialog after an earlier save writes nothing, and a
            ' level that can't be written is reported, not shown as saved.
            F.SAVEDIALOG.FileName = Datei
            Modal(Sub() F.SaveI.PerformClick(), Sub(Fenster As Form) Klicke(Fenster, If(Fenster.Text = "Programm-Meldung", "OK", "Cancel")))
            Assert.False(IO.File.Exists(Datei))
            ' The target lies inside a folder that does not exist, so writing fails. Three windows
            ' are expected, and the status line must not claim a save.
            Modal(Sub() F.SaveI.PerformClick(), Sub(Fenster As Form)
                                                   Meldungen.Add(Fenster.Text)
                                                   Bestätige(Datei & IO.Path.DirectorySeparatorChar & "karte.lev")(Fenster)
                                                   Klicke(Fenster, "Save")
                                               End Sub)
            Assert.Equal(3, Meldungen.Count)
            Assert.NotEqual("Karte gesichert ...", F.DUMMYTEXT.Text)
        End Using
        LichtRot = 7
        ' Called directly, SichereLevel writes 3 light lines and then 14 lines for each of 257
        ' cells: 3 + 3598 = 3601.
        SichereLevel(Datei)
        Dim Zeilen() As String = IO.File.ReadAllLines(Datei)
        Assert.Equal(3 + 257 * 14, Zeilen.Length)
        Assert.Equal("7", Zeilen(0).Trim())
        Assert.Equal("8", Zeilen(3 + 4).Trim())
    End Sub

    <Fact>
    Public Sub Info_opens_the_dialog_and_Oky_closes_it()
        Dim Gesehen As String = ""
        Dim Uhr As Stopwatch = Stopwatch.StartNew()
        Using F As New EDITFORM
            ' Modal closes a window only after 50 ticks of 100 ms. Finishing under 3000 ms shows
            ' that Oky closed the dialog.
            Modal(Sub() F.Info.PerformClick(),
                  Sub(Fenster As Form)
                      Gesehen = CType(Fenster, INFOFORM).Label1.Text
                      Klicke(Fenster, "Oky")
                  End Sub)
        End Using
        Assert.Equal("Simpler Karten-Editor", Gesehen)
        Assert.True(Uhr.ElapsedMilliseconds < 3000)
    End Sub

    <Fact>
    Public Sub REG_refuses_an_empty_field_and_a_wrong_key()
        Dim Ini As String = IO.Path.Combine(Application.StartupPath, "SimpleMapED.ini")
        ' The ini is removed first, so any file found later was written by this test.
        IO.File.Delete(Ini)
        Dim Meldungen As New List(Of String)
        Using R As New REGFORM
            R.Show()
            R.MYLIZENZTEXT.Text = "Editor Max"
            Modal(Sub() R.MYBUTTON.PerformClick(), Sub(Fenster As Form)
                                                       Meldungen.Add(Fenster.Text)
                                                       Klicke(Fenster, "OK")
                                                   End Sub)
            Assert.Equal({"Programm-Meldung"}, Meldungen)
            Assert.True(R.Visible)
            Assert.False(IO.File.Exists(Ini))

            ' With a key, however wrong, the form is expected to close and write two equal lines
            ' of 28 characters, while CheckLizenz still refuses.
            R.MYLIZENZKEYTEXT.Text = "falsch" : R.MYLIZENZIDEETEXT.Text = "1" : R.MYLIZENZNUMBERTEXT.Text = "2"
            Modal(Sub() R.MYBUTTON.PerformClick(), Bestätige(""))
            Assert.False(R.Visible)
        End Using
        Dim Zeilen() As String = IO.File.ReadAllLines(Ini)
        Assert.Equal(Zeilen(0), Zeilen(1))
        Assert.Equal(7 * 4, Zeilen(0).Length)
        Assert.False(New cOTHERUSERREG().CheckLizenz("SimpleMapED.exe", IO.Path.Combine(Application.StartupPath, "SimpleMapED.exe")))
    End Sub

    <Fact>
    Public Sub Quit_asks_ends_the_loop_and_frees_textures_preview_and_engine()
        Neu()
        ' Weiter starts False, so the confirmed quit can be seen setting it to True.
        Weiter = False
        InitTexturVorschau("Textur.bmp")
        LeseTexturListe("textur.txt")
        Using F As New EDITFORM
            ' The viewport is bound first, so the final Null check shows that closing unbinds it.
            MYMULTI.Aktiviere(F.MYVIEWPORT)
            Dim Frage As New CancelEventArgs
            Modal(Sub() Auslösen(F, "OnClosing", Frage), Sub(Fenster As Form) Klicke(Fenster, "Cancel"))
            Assert.False(Weiter)
            Assert.True(Frage.Cancel)
            Frage = New CancelEventArgs
            Modal(Sub() Auslösen(F, "OnClosing", Frage), Bestätige(""))
            Assert.True(Weiter)
            Assert.False(Frage.Cancel)
            ' OnClosed is expected to free the texture slots and the preview buffer and to unbind
            ' the viewport.
            Auslösen(F, "OnClosed", EventArgs.Empty)
        End Using
        Assert.Empty(MYMULTI.Texturen)
        Assert.Null(TexturBuffer)
        Assert.Null(MYMULTI.Viewport)
    End Sub
End Class
