Module REGMODUL
    Public Const MYMASKE As Integer = 4095                      't-Datei Kopfmaske
    Public Const MYALGO As Integer = 4095                      't-Datei Kopfmaske
    Public Const MYLEN As Integer = 135168                      't-Datei Kopflänge
    ''' <summary>
    ''' The licence is written for this file in the startup folder.
    ''' </summary>
    Public Const MYNAME As String = "SimpleMapED.exe"
End Module
