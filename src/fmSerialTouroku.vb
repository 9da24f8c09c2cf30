''' <summary>
''' Registration dialog that checks a typed serial against one accepted value, encodes it with
''' PwdEnc and writes the result to data.ini in the executable's folder under section "s", key "n".
''' After writing, it marks the main form as registered and disables its registration menu item.
''' IniFileHandler declares Win32 profile-file functions, of which only WritePrivateProfileString is
''' called here. PathName is computed once, when the form instance is created.
''' </summary>
Public Class fmSerialTouroku

    ' exeの存在するディレクトリ
    ' Path.GetDirectoryNameメソッドで
    ' パスからディレクトリ部分を取得する
    Public Shared Function GetAppPath() As String
        ' Drops the file name from the running assembly's full path, leaving the folder that the
        ' ini path is built on.
        Return System.IO.Path.GetDirectoryName( _
            System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function
    Dim IniFileName As String
    Dim IniGet As Integer
    Dim IniGetString As String
    Public PathName As String = GetAppPath()

    'クラスを定義
    Class IniFileHandler

        ''' <summary>
        ''' The A-suffixed ANSI entry points, so strings are marshalled as ANSI.
        ''' </summary>
        Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" _
        Alias "GetPrivateProfileStringA" _
    (ByVal lpAppName As String, _
     ByVal lpKeyName As String, _
     ByVal lpDefault As String, _
     ByVal lpReturnedString As String, _
     ByVal nSize As Integer, _
     ByVal lpFileName As String) As Integer

        Declare Function GetPrivateProfileInt Lib "KERNEL32.DLL" _
       Alias "GetPrivateProfileIntA" _
   (ByVal lpAppName As String, _
     ByVal lpKeyName As String, _
     ByVal nDefault As Integer, _
     ByVal lpFileName As String) As Integer

        Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" _
      Alias "WritePrivateProfileStringA" _
  (ByVal lpAppName As String, _
   ByVal lpKeyName As String, _
   ByVal lpString As String, _
   ByVal lpFileName As String) As Integer

        Declare Function WritePrivateProfileInt Lib "KERNEL32.DLL" _
    Alias "WritePrivateProfileIntA" _
  (ByVal lpAppName As String, _
     ByVal lpKeyName As String, _
     ByVal lpInt As Integer, _
     ByVal lpFileName As String) As Integer

    End Class

    Private Sub Form8_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    '登録ボタンがクリックされた時
    Private Sub btnSN_Touroku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSN_Touroku.Click
        Dim SN As String = txtSN.Text
        Dim SN_PD As String

        ' Any input other than the single accepted string shows an error, clears the box and exits
        ' before anything is written.
        Select Case SN
            Case "rIPAutoSelector_20101115"
                SN_PD = PwdEnc(SN)
            Case Else
                MsgBox("シリアルナンバーが違います。" + ControlChars.NewLine + "作者までご連絡下さい。", MsgBoxStyle.OkOnly, "S/N Error")

                txtSN.Text = ""
                Exit Sub
        End Select


        '↓暗号化したS/Nをini書き込み
        IniFileName = PathName & "\data.ini"
        ' Stores the encoded serial, not the typed text.
        Call IniFileHandler.WritePrivateProfileString("s", "n", SN_PD, Me.IniFileName)
        MsgBox("お買い求め有難うございました。", MsgBoxStyle.OkOnly, "Thank you!")
        Form1.lblNokoriKaisuu.Text = "登録済"
        Form1.lblNokoriKaisuu.ForeColor = Color.Aqua
        ' Closing the form does not end this handler, so the menu item below is still disabled.
        Me.Close()

        Form1.シリアル登録SNToolStripMenuItem.Enabled = False
    End Sub


    ''' <summary>
    ''' Encodes by turning each character into a three-digit code, cutting the digits into 9-digit
    ''' blocks and shifting each block arithmetically, then joining all results without separators.
    ''' </summary>
    Private Function PwdEnc(ByVal Str As String) As String
        Dim EncStr As String
        EncStr = ""
        Dim Aa As Integer
        Aa = 0
        Dim Nsu As Integer
        Nsu = 0
        Dim Amari As Integer
        Amari = 0
        Dim Count As Integer
        ' Indexed from 1 to 100, so at most 100 full blocks (900 digits, 300 characters) fit.
        Dim sMoji() As String = New String(100) {}
        Dim Key As Integer
        Key = 132342652
        Dim Ango As Integer
        Dim Sum As String
        Dim Amari_enc As String
        Dim Tnsb As Integer
        Amari_enc = Nothing
        Dim j As Double
        j = 0
        Dim Enc_str() As String = New String(100) {}
        Dim T_Enc_Str As String = Nothing
        Sum = Nothing
        Dim T_Enc_Str2 As String = Nothing
        Dim T_Enc_Str3 As String = Nothing

        While Str.Length > 0
            ' Zero-pads each code to three digits, e.g. "A" (65) becomes "065".
            EncStr = EncStr + Format(Asc(Str.Substring(0, 1)), "000")
            Str = Str.Substring(1)
        End While
        Aa = EncStr.Length
        ' E.g. 8 characters give 24 digits: Nsu = 2 full blocks, Amari = 6 leftover digits.
        Nsu = Aa \ 9
        Amari = Aa Mod 9

        '1行目レコード数=nsu
        Console.WriteLine(Nsu)
        '2行目レコード数=欠
        Console.WriteLine(Amari)

        '9文字ずつに区切ります。

        Dim a As Integer
        a = 1
        For Count = 1 To Nsu Step 1
            sMoji(Count) = Mid(EncStr, a, 9)
            Console.WriteLine(sMoji(1))
            Console.WriteLine(sMoji(2))
            ' The leading "9" keeps leading zeros, e.g. "065066067" becomes 9065066067 − 132342652
            ' = 8932723415.
            Enc_str(Count) = (Double.Parse("9" & sMoji(Count)) - Key)
            Console.WriteLine(Enc_str(Count))
            a = a + 9
        Next

        '最後の欠けた文字を暗号化(9文字単位)

        Count = 1
        Dim b As Integer
        b = 0
        For b = 1 To Amari Step 1
            ' Builds the digit pattern "123…" with one digit per leftover digit; Amari is at most
            ' 8.
            Ango = (b Mod 10)
            Tnsb = Ango.ToString
            Amari_enc += CStr(Tnsb)
        Next b

        If Amari = 0 Then
        Else
            ' E.g. leftover "114" gives 9114 − 123 = 8991, with the string "123" converted to a
            ' number for the subtraction.
            j = (Double.Parse("9" & Mid(EncStr, (Nsu * 9 + 1), Amari).ToString) - Amari_enc)
            T_Enc_Str2 = j.ToString()
            Console.WriteLine(T_Enc_Str2)
        End If

        For Count = 1 To Nsu Step 1

            T_Enc_Str3 += Enc_str(Count)
            Console.WriteLine(T_Enc_Str3)
        Next Count
        '最後にS/Nとして返す値を最終行に
        T_Enc_Str = (T_Enc_Str3 + T_Enc_Str2)
        Console.WriteLine(T_Enc_Str)

        PwdEnc = T_Enc_Str
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
