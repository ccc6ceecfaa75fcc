''' <summary>
''' Checks that four license fields are filled in, then passes them, with the executable's name and
''' its startup-folder path, to MakeLizenz on a shared cOTHERUSERREG instance. The Load handler must
''' run first, because it sets both that path and the instance's mask. After one attempt, whether it
''' succeeds or fails, the form closes and the instance is released.
''' </summary>
Public Class REGFORM
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu

    End Sub

    Private APIPath As String
    Private MYUSERREG As New cOTHERUSERREG          'entscheidende Routinen


    Private Sub MYBUTTON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MYBUTTON.Click

        'Mal sehen ob alles da ist
        If MYLIZENZTEXT.Text = "" Then
            MsgBox("Lizenz-Art und Lizenz-Name wurde NICHT eingegeben !!!", MsgBoxStyle.Information, "Programm-Meldung")
            Exit Sub
        End If
        If MYLIZENZKEYTEXT.Text = "" Then
            MsgBox("Lizenz-Key wurde NICHT eingegeben !!!", MsgBoxStyle.Information, "Programm-Meldung")
            Exit Sub
        End If
        If MYLIZENZIDEETEXT.Text = "" Then
            MsgBox("Lizenz-Idee wurde NICHT eingegeben !!!", MsgBoxStyle.Information, "Programm-Meldung")
            Exit Sub
        End If
        If MYLIZENZNUMBERTEXT.Text = "" Then
            MsgBox("Lizenz-Nummer wurde NICHT eingegeben !!!", MsgBoxStyle.Information, "Programm-Meldung")
            Exit Sub
        End If

        'Erstellen und Summe schreiben
        Me.Cursor = Cursors.WaitCursor
        ' Val reads only the leading numeric part, so "12ab" gives 12 and non-numeric text gives
        ' 0. CInt then rounds any fraction, so "3.6" gives 4.
        If MYUSERREG.MakeLizenz(REGMODUL.MYNAME, APIPath + REGMODUL.MYNAME, MYLIZENZTEXT.Text, MYLIZENZKEYTEXT.Text, CInt(Val(MYLIZENZIDEETEXT.Text)), CInt(Val(MYLIZENZNUMBERTEXT.Text))) Then
            MsgBox("Lizenz wurde erstellt :-)", MsgBoxStyle.Information, "Programm-Meldung")
        Else
            MsgBox("Lizenz wurde NICHT erstellt :-(", MsgBoxStyle.Information, "Programm-Meldung")
        End If
        Me.Cursor = Cursors.Default

        Beep()
        'Form beenden
        Me.Close()

    End Sub


    Private Sub REGFORM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The trailing backslash lets the file name be appended directly, giving the startup
        ' folder plus "\SimpleMapED.exe".
        APIPath = Application.StartupPath + "\"

        MYUSERREG.Maske = REGMODUL.MYMASKE
    End Sub

    Private Sub REGFORM_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        MYUSERREG = Nothing
    End Sub

End Class
