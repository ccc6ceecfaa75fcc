' Stand-in for the maker's Direct3D engine MKMULTIWIN. It needs no device and draws no 3D picture:
' each draw call adds one entry to the record of the current frame, and only TextAusgabe paints
' on the bound viewport. Camera, light, buffers and textures are kept as plain values.

Namespace MKMULTIWIN
    ''' <summary>
    ''' One draw call of a frame: what was drawn, where, and the texture and material in force.
    ''' </summary>
    Public Class Zeichnung
        Public Name As String
        Public X As Single
        Public Y As Single
        Public Z As Single
        Public Textur As Integer
        Public Material As Integer
    End Class

    Public Class cMKMULTI
        Public camWeltPositionX As Single
        Public camWeltPositionY As Single
        Public camWeltPositionZ As Single
        Public camWeltPositionXBackup As Single
        Public camWeltPositionYBackup As Single
        Public camWeltPositionZBackup As Single
        Public camRotatedX As Single
        Public camRotatedY As Single

        Public Viewport As Control
        Public Licht As Color
        Public Material As Integer
        Public Textur As Integer
        Public Texturen As New Dictionary(Of Integer, String)
        Public Buffer As New Dictionary(Of Integer, D3DVERTEX())
        ''' <summary>
        ''' The draw calls since the last StartSynchronisation.
        ''' </summary>
        Public Protokoll As New List(Of Zeichnung)

        Private Uhr As New Stopwatch

        Public Sub Aktiviere(ByVal Ziel As Control)
            Viewport = Ziel
        End Sub

        Public Sub DeAktiviere()
            Viewport = Nothing
        End Sub

        ' View direction and keyboard look need a device; the stand-in keeps the angles as set.
        Public Sub SetzeViewCam(ByVal RX As Single, ByVal RY As Single)
        End Sub

        Public Sub SchaueCam(ByVal SP As Single, ByVal RX As Single)
        End Sub

        Public Sub BerechneCam()
        End Sub

        ''' <summary>
        ''' Moves forward in the X-Z plane along Winkel (degrees, 0 = +X, 90 = +Z).
        ''' </summary>
        Public Sub GoViewCamF(ByVal Winkel As Single, ByVal SP As Single)
            camWeltPositionX += CSng(Math.Cos(Winkel * Math.PI / 180) * SP)
            camWeltPositionZ += CSng(Math.Sin(Winkel * Math.PI / 180) * SP)
        End Sub

        Public Sub GoViewCamB(ByVal Winkel As Single, ByVal SP As Single)
            GoViewCamF(Winkel, -SP)
        End Sub

        Public Sub GoViewCamU(ByVal SP As Single)
            camWeltPositionY += SP
        End Sub

        Public Sub GoViewCamD(ByVal SP As Single)
            camWeltPositionY -= SP
        End Sub

        ''' <summary>
        ''' True when Position lies outside the box from Min to Max.
        ''' </summary>
        Public Function RaumCollision(ByVal Min As Microsoft.DirectX.Vector3, ByVal Max As Microsoft.DirectX.Vector3, ByVal Position As Microsoft.DirectX.Vector3) As Boolean
            Return Position.X < Min.X Or Position.X > Max.X Or Position.Y < Min.Y Or Position.Y > Max.Y Or Position.Z < Min.Z Or Position.Z > Max.Z
        End Function

        ''' <summary>
        ''' Writes the 36 corners of the box's 12 triangles into Vertices from Start; Innen turns
        ''' the triangles to face inwards.
        ''' </summary>
        Public Sub MakeWürfel(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal Breite As Single, ByVal Höhe As Single, ByVal Tiefe As Single, ByVal Vertices() As D3DVERTEX, ByVal Start As Integer, ByVal Innen As Boolean)
            ' Corner bits: 1 adds Breite, 2 Höhe, 4 Tiefe. Each side is a quad, cut into two triangles.
            Dim Seiten() As Integer = {0, 2, 3, 1, 4, 5, 7, 6, 0, 1, 5, 4, 2, 6, 7, 3, 0, 4, 6, 2, 1, 3, 7, 5}
            Dim Folge() As Integer = If(Innen, New Integer() {0, 2, 1, 0, 3, 2}, New Integer() {0, 1, 2, 0, 2, 3})
            Dim Ecke As Integer
            For N As Integer = 0 To 35
                Ecke = Seiten((N \ 6) * 4 + Folge(N Mod 6))
                Vertices(Start + N).X = X + If((Ecke And 1) = 0, 0, Breite)
                Vertices(Start + N).Y = Y + If((Ecke And 2) = 0, 0, Höhe)
                Vertices(Start + N).Z = Z + If((Ecke And 4) = 0, 0, Tiefe)
            Next N
        End Sub

        Public Sub ErstelleVertexBuffer(ByVal Nummer As Integer, ByVal Anzahl As Integer)
            Buffer(Nummer) = New D3DVERTEX(Anzahl - 1) {}
        End Sub

        Public Sub ÜbergabeDrawPrimitive(ByVal Nummer As Integer, ByVal Vertices() As D3DVERTEX, ByVal Start As Integer, ByVal Anzahl As Integer)
            Array.Copy(Vertices, Start, Buffer(Nummer), 0, Anzahl)
        End Sub

        Public Sub FreigabeVertexBuffer(ByVal Nummer As Integer)
            Buffer.Remove(Nummer)
        End Sub

        Public Sub StartSynchronisation(ByVal Warten As Boolean)
            Protokoll.Clear()
            Uhr.Restart()
        End Sub

        ''' <summary>
        ''' Ends the frame and waits out the rest of 1000/Bilder ms.
        ''' </summary>
        Public Sub EndeSynchronisation(ByVal Bilder As FRAMES)
            Threading.Thread.Sleep(CInt(Math.Max(0, 1000 \ Bilder - Uhr.ElapsedMilliseconds)))
        End Sub

        Public Sub SetzeAllgemeinesLicht(ByVal Farbe As Color)
            Licht = Farbe
        End Sub

        Public Sub SetzeMaterial(ByVal Nummer As Integer)
            Material = Nummer
        End Sub

        Public Sub SetzeTextur(ByVal Nummer As Integer)
            Textur = Nummer
        End Sub

        Public Sub LeseTextur(ByVal Slot As Integer, ByVal Datei As String, ByVal Breite As Integer, ByVal Höhe As Integer, ByVal Transparent As Boolean)
            Texturen(Slot) = Datei
        End Sub

        Public Sub LöscheTextur(ByVal Slot As Integer)
            Texturen.Remove(Slot)
        End Sub

        Private Sub Zeichne(ByVal Name As String, ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal T As Integer)
            Protokoll.Add(New Zeichnung With {.Name = Name, .X = X, .Y = Y, .Z = Z, .Textur = T, .Material = Material})
        End Sub

        Public Sub RenderPolygon(ByVal Nummer As Integer, ByVal Start As Integer, ByVal Dreiecke As Integer)
            Dim Ecke As D3DVERTEX = Buffer(Nummer)(Start)
            Zeichne("RenderPolygon", Ecke.X, Ecke.Y, Ecke.Z, Textur)
        End Sub

        Public Sub MarkerBox(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal Breite As Single, ByVal Höhe As Single, ByVal Tiefe As Single, ByVal Farbe As Integer)
            Zeichne("MarkerBox", X, Y, Z, Textur)
        End Sub

        Public Sub MarkerPfeil(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal Größe As Single, ByVal Farbe As Integer)
            Zeichne("MarkerPfeil", X, Y, Z, Textur)
        End Sub

        ''' <summary>
        ''' Also writes the text onto the bound viewport, so a person sees the loop run.
        ''' </summary>
        Public Sub TextAusgabe(ByVal X As Integer, ByVal Y As Integer, ByVal Text As String, ByVal Sichtbar As Boolean)
            Zeichne("TextAusgabe:" & Text, X, Y, 0, Textur)
            If Viewport Is Nothing OrElse Not Viewport.IsHandleCreated Then Exit Sub
            Using Zeichner As Graphics = Viewport.CreateGraphics()
                Zeichner.Clear(Color.Black)
                Zeichner.DrawString(Text, Viewport.Font, Brushes.White, X, Y)
            End Using
        End Sub

        Public Sub DrawBoden(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawBoden", X, Y, Z, T)
        End Sub

        Public Sub DrawDecke(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawDecke", X, Y, Z, T)
        End Sub

        Public Sub DrawDiagonal(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawDiagonal", X, Y, Z, T)
        End Sub

        Public Sub DrawHinten(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawHinten", X, Y, Z, T)
        End Sub

        Public Sub DrawEckHintenRechte(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawEckHintenRechte", X, Y, Z, T)
        End Sub

        Public Sub DrawEckLinkeHinten(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawEckLinkeHinten", X, Y, Z, T)
        End Sub

        Public Sub DrawEckLinkeVorne(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawEckLinkeVorne", X, Y, Z, T)
        End Sub

        Public Sub DrawEckVorneRechte(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawEckVorneRechte", X, Y, Z, T)
        End Sub

        Public Sub DrawKreuz(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawKreuz", X, Y, Z, T)
        End Sub

        Public Sub DrawKugel(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawKugel", X, Y, Z, T)
        End Sub

        Public Sub DrawLinke(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawLinke", X, Y, Z, T)
        End Sub

        Public Sub DrawLinkeRechte(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawLinkeRechte", X, Y, Z, T)
        End Sub

        Public Sub DrawLOECK(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawLOECK", X, Y, Z, T)
        End Sub

        Public Sub DrawLUECK(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawLUECK", X, Y, Z, T)
        End Sub

        Public Sub DrawOtherDiagonal(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawOtherDiagonal", X, Y, Z, T)
        End Sub

        Public Sub DrawOtherLOECK(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawOtherLOECK", X, Y, Z, T)
        End Sub

        Public Sub DrawOtherLUECK(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawOtherLUECK", X, Y, Z, T)
        End Sub

        Public Sub DrawOtherROECK(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawOtherROECK", X, Y, Z, T)
        End Sub

        Public Sub DrawOtherRUECK(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawOtherRUECK", X, Y, Z, T)
        End Sub

        Public Sub DrawOtherSchräge(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawOtherSchräge", X, Y, Z, T)
        End Sub

        Public Sub DrawOtherTriagonal(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawOtherTriagonal", X, Y, Z, T)
        End Sub

        Public Sub DrawRechte(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawRechte", X, Y, Z, T)
        End Sub

        Public Sub DrawROECK(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawROECK", X, Y, Z, T)
        End Sub

        Public Sub DrawRUECK(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawRUECK", X, Y, Z, T)
        End Sub

        Public Sub DrawSchräge(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawSchräge", X, Y, Z, T)
        End Sub

        Public Sub DrawTriagonal(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawTriagonal", X, Y, Z, T)
        End Sub

        Public Sub DrawViereck(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawViereck", X, Y, Z, T)
        End Sub

        Public Sub DrawVorne(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawVorne", X, Y, Z, T)
        End Sub

        Public Sub DrawVorneHinten(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawVorneHinten", X, Y, Z, T)
        End Sub

        Public Sub DrawWürfel(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawWürfel", X, Y, Z, T)
        End Sub

        Public Sub DrawWürfelOben(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawWürfelOben", X, Y, Z, T)
        End Sub

        Public Sub DrawWürfelUnten(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawWürfelUnten", X, Y, Z, T)
        End Sub

        Public Sub DrawZylinder(ByVal X As Single, ByVal Y As Single, ByVal Z As Single, ByVal RX As Integer, ByVal RY As Integer, ByVal RZ As Integer, ByVal T As Integer)
            Zeichne("DrawZylinder", X, Y, Z, T)
        End Sub
    End Class
End Namespace
