''' <summary>
''' 設定 → オプション: the ping targets [chkPing] Ping1 and Ping2 of data.ini, which the ping checks
''' read. OK writes both back; cancel leaves data.ini untouched.
''' </summary>
Public Class fmOprion

    ''' <summary>
    ''' Full path of data.ini beside Form1.PathName; Load and btnOK_Click each set it before use, so
    ''' neither depends on the other having run.
    ''' </summary>
    Dim IniFileName As String
    Dim IniGet As Integer

    Private Sub fmOprion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strString As String
        ' A 255-character buffer for GetPrivateProfileString to fill; Len(strString) passes its
        ' size as the limit.
        strString = Space(255)

        IniFileName = Form1.PathName & "\data.ini"
        IniGet = Form1.IniFileHandler.GetPrivateProfileString("chkPing", "Ping1", "", strString, Len(strString), IniFileName)
        txtPing1.Text = Strings.Left(strString, InStr(strString, vbNullChar) - 1)
        ' The buffer is reused, and only the text before the new terminator counts, so what is
        ' left from Ping1 past it is ignored.
        IniGet = Form1.IniFileHandler.GetPrivateProfileString("chkPing", "Ping2", "", strString, Len(strString), IniFileName)
        txtPing2.Text = Strings.Left(strString, InStr(strString, vbNullChar) - 1)

    End Sub

    ''' <summary>
    ''' Writes both boxes back as typed, with no checks. DialogTests expects Form1.subPingCheck to
    ''' use the new targets straight after.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        IniFileName = Form1.PathName & "\data.ini"
        Form1.IniFileHandler.WritePrivateProfileString("chkPing", "Ping1", txtPing1.Text, IniFileName)
        Form1.IniFileHandler.WritePrivateProfileString("chkPing", "Ping2", txtPing2.Text, IniFileName)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without writing, so edits typed into the boxes are dropped and data.ini is unchanged.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
