Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the editor as a person would: raises the control events that a mouse or keyboard
''' raises, and answers modal windows (message boxes, file dialogs) from a timer.
''' </summary>
Module Helfer
    ''' <summary>
    ''' The editor's shared state as EDITFORM_Load leaves it behind the start checks.
    ''' </summary>
    Sub Neu()
        InitPosition()
        FloodLev()
        WahlObj = 8 : WahlMod = True : WahlTex = 0
        MausZeigerX = 0 : MausZeigerY = 0 : MausZeigerZ = 0
        BM = 0 : MMWX = 0 : MMWY = 0 : MMWZ = 0 : XBM = 0 : YBM = 0
        Weiter = True
    End Sub

    Function NeuerOrdner() As String
        Dim Ordner As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(Ordner)
        Return Ordner & IO.Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' Calls a control's protected On... method, as the input it stands for would.
    ''' </summary>
    Sub Auslösen(ByVal Ziel As Object, ByVal Methode As String, ByVal Args As EventArgs)
        Ziel.GetType().GetMethod(Methode, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Ziel, New Object() {Args})
    End Sub

    Sub Scrolle(ByVal Leiste As ScrollBar, ByVal Wert As Integer)
        Leiste.Value = Wert
        Auslösen(Leiste, "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, Wert))
    End Sub

    ''' <summary>
    ''' Runs Aktion, which opens modal windows, and hands each new window once to Antwort. A window
    ''' still open after five seconds is closed, so a test fails instead of waiting for ever.
    ''' </summary>
    Sub Modal(ByVal Aktion As Action, ByVal Antwort As Action(Of Form))
        Dim Offen As Integer = Application.OpenForms.Count
        Dim Beantwortet As New List(Of Form)
        Dim Takte As Integer
        Using Uhr As New Timer With {.Interval = 100}
            AddHandler Uhr.Tick, Sub()
                                     If Application.OpenForms.Count <= Offen Then Exit Sub
                                     Dim Fenster As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                     Takte += 1
                                     If Takte > 50 Then
                                         Fenster.Close()
                                     ElseIf Not Beantwortet.Contains(Fenster) Then
                                         Beantwortet.Add(Fenster)
                                         Antwort(Fenster)
                                     End If
                                 End Sub
            Uhr.Start()
            Aktion()
        End Using
    End Sub

    Sub Klicke(ByVal Fenster As Form, ByVal Text As String)
        For Each Knopf As Control In Fenster.Controls
            If TypeOf Knopf Is Button AndAlso Knopf.Text = Text Then
                CType(Knopf, Button).PerformClick()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Answers a message box with OK and an open dialog with this file.
    ''' </summary>
    Function Bestätige(ByVal Pfad As String) As Action(Of Form)
        Return Sub(Fenster As Form)
                   For Each Feld As Control In Fenster.Controls
                       If TypeOf Feld Is ComboBox AndAlso Not Feld.Text.Contains("*") Then Feld.Text = Pfad
                   Next
                   Klicke(Fenster, "OK")
                   Klicke(Fenster, "Open")
               End Sub
    End Function
End Module
