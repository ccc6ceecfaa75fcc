' Main window of a small map editor, where each control handler copies its value into shared
' fields of mEditModul and the module's routines and timers read them back. Load runs CheckEXE and
' CheckLizenz, prepares the viewport, texture preview, texture list and starting map, then enables
' MYTIMER so that ShowMain runs after the form is up. Viewport mouse handlers keep position,
' button and movement direction in shared fields, and OTHERTIMER reads the map cell under the
' X/Y/Z cursor into the status line. Map commands wrap LeseLevel and SichereLevel behind a
' confirmation box and a file dialog, and Closed releases what Load set up, in reverse order.
Option Strict Off
Option Explicit On 
Imports System.Math
Imports SimpleMapED.mEditModul
Public Class EDITFORM

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Quit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Quit.Click
        Close()
        Exit Sub
    End Sub

    Private Sub Flood_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Flood.Click
        ' Clears the map only after OK, running the same FloodLev call that Load uses to prepare
        ' the starting map, with a wait cursor while it works.
        If MsgBox("Willst Du wirklich die Karte löschen ???", MsgBoxStyle.OKCancel Or MsgBoxStyle.Question, "Programm-Meldung") = MsgBoxResult.Cancel Then
            Exit Sub
        Else
            Cursor = Cursors.WaitCursor
            FloodLev()
            Cursor = Cursors.Default
            DUMMYTEXT.Text = "Karte gelöscht ..."
            Beep()
        End If
    End Sub

    Private Sub CocText_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CocText.DoubleClick
        Dim FTEXT, DateiText As String
        Dim DUMMYSpace, i, FTEXTLEN As Integer

        CocText.Text = ""
        ' A cancelled dialog or an empty file name restores the script to "Default".
        If OPENDIALOG.ShowDialog() = DialogResult.Cancel Or OPENDIALOG.FileName = "" Then
            CocText.Text = "Default"
            DummyString = CocText.Text

        Else
            ' Drops the last four characters (the ".txt" extension), then scans back to the last
            ' path separator of the running system to keep only the bare file name. Example:
            ' "C:\cogs\door.txt" on Windows and "/levels/cogs/door.txt" elsewhere become "door".
            FTEXT = Mid(OPENDIALOG.FileName, 1, Len(OPENDIALOG.FileName) - 4)
            FTEXTLEN = Len(FTEXT)

            ' FTEXTLEN walks back from the last character, one step per pass, so the loop runs at
            ' most Len(FTEXT) times; the first separator it finds ends the scan.
            For i = 1 To Len(FTEXT)
                If Mid(FTEXT, FTEXTLEN, 1) = IO.Path.DirectorySeparatorChar Then
                    DUMMYSpace = FTEXTLEN
                    DateiText = Mid(FTEXT, DUMMYSpace + 1, Len(FTEXT) - DUMMYSpace)
                    Exit For
                Else
                    FTEXTLEN = FTEXTLEN - 1
                End If
            Next
            CocText.Text = DateiText
            ' The chosen name is also copied into the shared DummyString, so code outside the form
            ' sees the same value as the text box.
            DummyString = CocText.Text

        End If
        DUMMYTEXT.Text = "Cog gewählt ..."
        Beep()
    End Sub

    Private Sub CocXText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CocXText.TextChanged
        ' Val reads leading digits and ignores the rest, so "12abc" gives 12, and an empty or
        ' non-numeric box gives 0, not an error.
        DummyCRX = Val(CocXText.Text)
        Beep()
        Exit Sub
    End Sub

    Private Sub CogYText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CogYText.TextChanged
        DummyCRY = Val(CogYText.Text)
        Beep()
        Exit Sub
    End Sub

    Private Sub CogZText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CogZText.TextChanged
        DummyCRZ = Val(CogZText.Text)
        Beep()
        Exit Sub
    End Sub

    Private Sub EDITFORM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Path ends with a separator so that file names can be appended directly, as in the
        ' CheckEXE and CheckLizenz calls below.
        APIPath = Application.StartupPath & "\"

        MYUSERREG.Maske = &HFFF
        MYUSERREG.Algo = &HFFF
        ' Everything the editor needs is set up only inside this branch; if the check fails, the
        ' Else branch ends the process.
        If MYUSERREG.CheckEXE(APIPath & "SimpleMapED.exe", "SimpleMapED.exe", &H21000) = True Then
            MYMULTI.Aktiviere(MYVIEWPORT)

            ' Starting selection: object 8, cursor at cell 0,0,0, WahlMod on and texture 0, which
            ' holds until the user changes the matching controls.
            WahlObj = 8
            MausZeigerX = 0
            MausZeigerY = 0
            MausZeigerZ = 0
            WahlMod = True
            WahlTex = 0

            InitTexturVorschau("Textur.bmp")
            LeseTexturListe("textur.txt")

            InitPosition()
            FloodLev()

            SaveI.Enabled = False
            SaveI.Visible = False
            Text = "NICHT REGESTRIERT !!!"

            ' Saving stays hidden and disabled unless this second check passes; passing it also
            ' hides the registration entry REGMA, since it is no longer needed.
            If MYUSERREG.CheckLizenz("SimpleMapED.exe", APIPath & "SimpleMapED.exe") = True Then
                SaveI.Enabled = True
                SaveI.Visible = True

                REGMA.Enabled = False
                REGMA.Visible = False

                Text = "Simpler Karten-Editor"
            Else
                MsgBox("Lizenz ist NICHT Oky :-(", MsgBoxStyle.Information, "Programm-Meldung")
                SaveI.Enabled = False
                SaveI.Visible = False
                Text = "NICHT REGESTRIERT !!!"
            End If
        Else
            ' End stops the whole application right after the message, so nothing after it in this
            ' branch runs.
            MsgBox("Programm ist NICHT Oky :-(" & Chr(13) & "Vieleicht ist es ein VIRUS !!!", MsgBoxStyle.Information, "Programm-Meldung")
            End
            SaveI.Enabled = False
            SaveI.Visible = False
            Text = "NICHT REGESTRIERT !!!"
        End If

        ' The timer is enabled last so that its first tick, dispatched by the message loop after
        ' Load returns, finds the form already set up.
        MYTIMER.Enabled = True
    End Sub

    Private Sub EDITFORM_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        LöscheTexturListe()
        DeInitTexturVorschau()
        MYMULTI.DeAktiviere()
    End Sub

    Private Sub MYTIMER_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MYTIMER.Tick
        ' Disabled before anything else so that ShowMain is entered only once, even while it keeps
        ' the message loop busy.
        MYTIMER.Enabled = False
        ShowMain()
        ' ShowMain returns only once quitting is confirmed, so End stops the process here.
        End
    End Sub

    Private Sub EDITFORM_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The answer is kept both in e.Cancel, which stops or allows the close, and in the shared
        ' Weiter flag, where other code can read it.
        If MsgBox("Willst Du wirklich das Programm beenden ???", MsgBoxStyle.OKCancel Or MsgBoxStyle.Question, "Programm-Meldung") = MsgBoxResult.Cancel Then
            Weiter = False
            e.Cancel = True
        Else
            Weiter = True
            e.Cancel = False
        End If
    End Sub

    Private Sub BauWahlCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BauWahlCombo.SelectedIndexChanged
        SHOWWAHLTEXT.Text = BauWahlCombo.SelectedItem
        ' SelectedIndex becomes the object number directly, so the combo's item order defines the
        ' numbering; it is -1 when nothing is selected.
        WahlObj = BauWahlCombo.SelectedIndex
        Beep()
    End Sub

    Private Sub AusrichtungCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AusrichtungCheck.CheckedChanged
        ' Each checkbox only mirrors its state into a shared flag; the value takes effect wherever
        ' the module reads it.
        DummyFlagA = AusrichtungCheck.Checked
        Beep()
        Exit Sub
    End Sub

    Private Sub EmmesiveCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmmesiveCheck.CheckedChanged
        DummyFlagB = EmmesiveCheck.Checked
        Beep()
        Exit Sub
    End Sub

    Private Sub ScrollRX_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles ScrollRX.Scroll
        ' The scroller value is kept unchanged as the rotation value, and the text box beside it
        ' is updated to match.
        DummyRX = ScrollRX.Value
        RXTEXT.Text = ScrollRX.Value.ToString
        Exit Sub
    End Sub

    Private Sub ScrollRY_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles ScrollRY.Scroll
        DummyRY = ScrollRY.Value
        RYTEXT.Text = ScrollRY.Value.ToString
        Exit Sub
    End Sub

    Private Sub ScrollRZ_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles ScrollRZ.Scroll
        DummyRZ = ScrollRZ.Value
        RZTEXT.Text = ScrollRZ.Value.ToString
        Exit Sub
    End Sub

    Private Sub MODECHECK_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MODECHECK.CheckedChanged
        WahlMod = MODECHECK.Checked
        Beep()
        Exit Sub
    End Sub

    Private Sub TexturPicture_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TexturPicture.Paint
        Dim Dig As System.Drawing.Graphics
        Dig = e.Graphics
        Dig.Clear(System.Drawing.Color.Black)
        ' Copies one 32 by 32 pixel tile out of TexturBuffer, whose top-left corner is looked up
        ' per texture; for example, TexturPotX(5)=64 and TexturPotY(5)=32 draw source pixels
        ' 64..95 by 32..63 at 0,0.
        Dig.DrawImage(TexturBuffer, 0, 0, New System.Drawing.Rectangle(CInt(TexturPotX(WahlTex)), CInt(TexturPotY(WahlTex)), 32, 32), System.Drawing.GraphicsUnit.Pixel)
    End Sub

    Private Sub TexturScroller_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles TexturScroller.Scroll
        WahlTex = TexturScroller.Value
        TexturNummerText.Text = WahlTex.ToString
        ' Refresh repaints at once, so the Paint handler above draws the tile for the WahlTex just
        ' set.
        TexturPicture.Refresh()

        DummyTextur = WahlTex
        Exit Sub
    End Sub

    Private Sub YScroll_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles YScroll.Scroll
        ' These three values select the map cell that OTHERTIMER reports in the status line.
        MausZeigerY = YScroll.Value
    End Sub

    Private Sub XScroll_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles XScroll.Scroll
        MausZeigerX = XScroll.Value
    End Sub

    Private Sub ZScroll_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles ZScroll.Scroll
        MausZeigerZ = ZScroll.Value
    End Sub

    Private Sub RSCROLLER_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles RSCROLLER.Scroll
        LichtRot = RSCROLLER.Value

        ' Only one channel changes, but the colour is rebuilt from all three shared values so the
        ' other two keep their settings; Color.FromArgb throws if any value lies outside 0..255,
        ' so the scroller ranges must stay within it.
        MYMULTI.SetzeAllgemeinesLicht(System.Drawing.Color.FromArgb(LichtRot, LichtGrün, LichtBlau))

        DLightXText.Text = LichtRot.ToString()
        LPIC.BackColor = System.Drawing.Color.FromArgb(LichtRot, LichtGrün, LichtBlau)
        Exit Sub
    End Sub

    Private Sub GSCROLLER_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles GSCROLLER.Scroll
        LichtGrün = GSCROLLER.Value

        MYMULTI.SetzeAllgemeinesLicht(System.Drawing.Color.FromArgb(LichtRot, LichtGrün, LichtBlau))

        DLightYText.Text = LichtGrün.ToString()
        LPIC.BackColor = System.Drawing.Color.FromArgb(LichtRot, LichtGrün, LichtBlau)
        Exit Sub
    End Sub

    Private Sub BSCROLLER_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles BSCROLLER.Scroll
        LichtBlau = BSCROLLER.Value

        MYMULTI.SetzeAllgemeinesLicht(System.Drawing.Color.FromArgb(LichtRot, LichtGrün, LichtBlau))

        DLightZText.Text = LichtBlau.ToString()
        LPIC.BackColor = System.Drawing.Color.FromArgb(LichtRot, LichtGrün, LichtBlau)
        Exit Sub
    End Sub

    Private Sub EDITFORM_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseWheel
        ' Only exact single notches of +120 or -120 set MMWZ; any other delta, such as 240, leaves
        ' MMWZ and DBM at their previous values.
        DM = e.Delta '+ = Vor / - = Zurück
        XM = e.X
        YM = e.Y

        ' Buttons map to codes 1 left, 2 right and 3 middle; any other button leaves BM unchanged.
        If e.Button = MouseButtons.Left Then
            BM = 1
        End If
        If e.Button = MouseButtons.Right Then
            BM = 2
        End If
        If e.Button = MouseButtons.Middle Then
            BM = 3
        End If

        If DM = 120 Then
            MMWZ = 1
            DBM = e.Delta
        End If

        If DM = -120 Then
            MMWZ = -1
            DBM = e.Delta
        End If

        Exit Sub
    End Sub

    Private Sub MYVIEWPORT_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MYVIEWPORT.MouseMove
        DM = e.Delta '+ = Vor / - = Zurück
        XM = e.X
        YM = e.Y

        ' BM is set only while a button is held; it is reset to 0 only in MouseUp.
        If e.Button = MouseButtons.Left Then
            BM = 1
        End If
        If e.Button = MouseButtons.Right Then
            BM = 2
        End If
        If e.Button = MouseButtons.Middle Then
            BM = 3
        End If
        '-----------------------------------------------
        If e.X <> XBM Then
            ' XBM holds the previous X, and MMWX gets the sign of the movement. Since XBM is
            ' updated inside the first test, the second test then compares against the new value
            ' and fails, so only one branch fires. Example: XBM=100 and e.X=97 give MMWX=-1 and
            ' XBM=97.
            If e.X < XBM Then
                MMWX = -1
                XBM = e.X
            End If
            If e.X > XBM Then
                MMWX = 1
                XBM = e.X
            End If
        ElseIf e.X = XBM Then
            MMWX = 0
            XBM = e.X
        End If
        '-----------------------------------------------
        If e.Y <> YBM Then
            If e.Y < YBM Then
                MMWY = -1
                YBM = e.Y
            End If
            If e.Y > YBM Then
                MMWY = 1
                YBM = e.Y
            End If
        ElseIf e.Y = YBM Then
            MMWY = 0
            YBM = e.Y
        End If
        '-----------------------------------------------
        Exit Sub
    End Sub

    Private Sub MYVIEWPORT_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MYVIEWPORT.MouseDown
        DM = e.Delta '+ = Vor / - = Zurück
        XM = e.X
        YM = e.Y

        If e.Button = MouseButtons.Left Then
            BM = 1
        End If
        If e.Button = MouseButtons.Right Then
            BM = 2
        End If
        If e.Button = MouseButtons.Middle Then
            BM = 3
        End If
        Exit Sub
    End Sub

    Private Sub MYVIEWPORT_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MYVIEWPORT.MouseUp
        DM = e.Delta '+ = Vor / - = Zurück
        XM = e.X
        YM = e.Y
        ' Releasing any button clears BM, so the next MouseMove reports no pressed button.
        BM = 0
        Exit Sub
    End Sub

    Private Sub OTHERTIMER_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles OTHERTIMER.Tick
        Dim POSSI As Integer
        Dim myString As String = ""

        ' Flattens the cursor cell into one array index, with Y steps of 64 and Z steps of 8: X=3,
        ' Y=2, Z=1 gives 128+8+3=139. Each cell gets its own index only while X and Z stay within
        ' 0..7.
        POSSI = MausZeigerY * 64 + MausZeigerZ * 8 + MausZeigerX

        myString = myString & " B:" & BauteilBuffer(POSSI).ToString
        myString = myString & " BT:" & BauteilTextur(POSSI).ToString

        myString = myString & " BRX:" & BauteilPositionXR(POSSI).ToString
        myString = myString & " BRY:" & BauteilPositionYR(POSSI).ToString
        myString = myString & " BRZ:" & BauteilPositionZR(POSSI).ToString

        myString = myString & " FA:" & BauteilFlagA(POSSI).ToString
        myString = myString & " FB:" & BauteilFlagB(POSSI).ToString

        myString = myString & " C:" & BauteilCog(POSSI)

        myString = myString & " CRX:" & BauteilCogXR(POSSI).ToString
        myString = myString & " CRY:" & BauteilCogYR(POSSI).ToString
        myString = myString & " CRZ:" & BauteilCogZR(POSSI).ToString

        DUMMYTEXT.Text = "Info: " & myString

    End Sub

    Private Sub Load_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Load.Click
        If MsgBox("Willst Du wirklich eine Karte lesen ???", MsgBoxStyle.OKCancel Or MsgBoxStyle.Question, "Programm-Meldung") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        ' A cancelled dialog or an empty name leaves the current map untouched.
        If LOADDIALOG.ShowDialog() = DialogResult.Cancel Or LOADDIALOG.FileName = "" Then
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        LeseLevel(LOADDIALOG.FileName)

        LPIC.BackColor = System.Drawing.Color.FromArgb(LichtRot, LichtGrün, LichtBlau)
        LPIC.Refresh()

        ' Assigning Value does not raise the Scroll event, so the text boxes are updated by hand
        ' below; a loaded value outside a scroller's Minimum..Maximum throws here.
        RSCROLLER.Value = LichtRot
        GSCROLLER.Value = LichtGrün
        BSCROLLER.Value = LichtBlau

        DLightXText.Text = LichtRot.ToString()
        DLightYText.Text = LichtGrün.ToString()
        DLightZText.Text = LichtBlau.ToString()

        Cursor = Cursors.Default

        DUMMYTEXT.Text = "Karte geladen ..."
        Beep()

    End Sub

    Private Sub SaveI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveI.Click
        If MsgBox("Willst Du wirklich eine Karte sichern ???", MsgBoxStyle.OKCancel Or MsgBoxStyle.Question, "Programm-Meldung") = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        If SAVEDIALOG.ShowDialog() = DialogResult.Cancel Or SAVEDIALOG.FileName = "" Then
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        ' On failure the wait cursor is restored before the message, and Exit Sub skips the
        ' success text and beep.
        Try
            SichereLevel(SAVEDIALOG.FileName)
        Catch Fehler As Exception
            Cursor = Cursors.Default
            MsgBox("Karte ist NICHT gesichert :-(" & Chr(13) & Fehler.Message, MsgBoxStyle.Information, "Programm-Meldung")
            Exit Sub
        End Try
        Cursor = Cursors.Default

        DUMMYTEXT.Text = "Karte gesichert ..."
        Beep()
    End Sub

    Private Sub Info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Info.Click
        Dim Maske As New INFOFORM
        Beep()
        ' ShowDialog blocks until the window closes, and a form shown this way is not disposed on
        ' close, hence the explicit Dispose.
        Maske.ShowDialog()
        Maske.Dispose()
        Maske = Nothing
    End Sub

    Private Sub REGMA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles REGMA.Click
        Dim Maske As New REGFORM
        Beep()
        Maske.ShowDialog()
        Maske.Dispose()
        Maske = Nothing
    End Sub

End Class
