' Converts a Shift_JIS text file by applying search-and-replace pairs in order and writing the
' result to a chosen output file. Startup reads a registration marker from the registry, derives a
' Rijndael key and IV from the password field, and decrypts the tab-separated StrengthReplace.dic
' into dic. If registered, it also loads plain User.dic into UserDic. StartButton applies dic,
' then UserDic only when registered, and SecretButton builds StrengthReplace.dic from a
' slash-separated plain word list. EncryptString and DecryptString rely on the encryptor and
' decryptor created in Form1_Load, so they must not run before it.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Win32


Public Class Form1

    ''' <summary>
    ''' Its key and IV are set once in Form1_Load from the password field, so every encryption and
    ''' decryption in this form uses the same pair.
    ''' </summary>
    Dim rijndael As New RijndaelManaged()
    Dim encryptor As System.Security.Cryptography.ICryptoTransform
    Dim decryptor As System.Security.Cryptography.ICryptoTransform
    ''' <summary>
    ''' The whole string seeds the key derivation. Substring(1, 25) is the registry value that marks
    ''' the program as registered, and Substring(25, 15) is the key RegistButton accepts.
    ''' </summary>
    Private password As String = "mPVBZc$3%@!6xCEVwaDSH@@MQdBRWbrQ7DHi9$2pkl90"

    ''' <summary>
    ''' Each element is a two-item String array: index 0 is the text to find and index 1 its
    ''' replacement, applied in list order.
    ''' </summary>
    Dim dic As New ArrayList
    ''' <summary>
    ''' Same pair layout as dic, read unencrypted from User.dic and applied after dic.
    ''' </summary>
    Dim UserDic As New ArrayList

    ''' <summary>
    ''' Set to the loaded form at the start of Form1_Load; it is Nothing before that.
    ''' </summary>
    Public Shared Property Form1Instance As Form1

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim line As String
        Dim filename As String = ""
        Dim count As Integer = 0

        Form1Instance = Me

        ' When the stored value is not the registered marker, it is overwritten with a different
        ' fixed value, and the user-dictionary features stay off until RegistButton succeeds.
        If regread() <> password.Substring(1, 25) Then
            regwrite("!33WRFnS7yxp^Br!")
            SetupButton.Enabled = False
            RegistButton.Visible = True
        Else
            SetupButton.Enabled = True
            RegistButton.Visible = False
        End If

        SrcTextBox.Text = My.Settings.SrcFilename
        DesTextBox.Text = My.Settings.DesFilename

        Dim Words As String()
        Dim KeyBytes As Byte(), VectorBytes As Byte()

        ' This must run before any dictionary line is decrypted below, since DecryptString uses
        ' the decryptor created from this key and IV.
        GenerateKeyFromPassword(password, rijndael.KeySize, KeyBytes, rijndael.BlockSize, VectorBytes)
        rijndael.Key = KeyBytes
        rijndael.IV = VectorBytes
        encryptor = rijndael.CreateEncryptor()
        decryptor = rijndael.CreateDecryptor()
        '設定辞書作成
        Try
            filename = "StrengthReplace.dic"
            If Not File.Exists(filename) Then
                MessageBox.Show("辞書ファイルが存在しません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Using reader As New StreamReader(filename, Encoding.GetEncoding("Shift_JIS"))

                line = reader.ReadLine()
                ' The loop ends at end of file or at the first blank line, because VB treats
                ' Nothing as equal to an empty string; lines after a blank one are ignored.
                While line <> ""
                    If line <> "" Then

                        Words = Split(line, vbTab)
                        ' A line without exactly one tab stops the load by clearing line, so the
                        ' entries before it stay in dic and the rest are skipped.
                        If Words.Length <> 2 Then
                            MessageBox.Show((count + 1).ToString + "行目に表記違反があります。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            line = ""
                        Else
                            Dim nword(1) As String
                            ' Invalid Base64 or padding throws here and lands in the Catch below,
                            ' leaving dic partly filled.
                            nword(0) = DecryptString(Words(0), password.Substring(3, 20))
                            nword(1) = DecryptString(Words(1), password.Substring(1, 25))
                            dic.Add(nword)
                            line = reader.ReadLine()
                            count += 1
                        End If
                    End If
                End While

            End Using
            If SetupButton.Enabled Then
                filename = "User.dic"
                If File.Exists(filename) Then
                    Using reader As New StreamReader(filename, Encoding.GetEncoding("Shift_JIS"))

                        line = reader.ReadLine()
                        While line <> ""
                            If line <> "" Then

                                Words = Split(line, vbTab)
                                If Words.Length <> 2 Then
                                    ' count already includes the dic entries, so subtracting
                                    ' dic.Count gives the line number within User.dic. For
                                    ' example, with 5 dic entries and a bad third line, count is 7
                                    ' and 7 - 5 + 1 = 3.
                                    MessageBox.Show((count - dic.Count + 1).ToString + "行目に表記違反があります。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    line = ""
                                Else
                                    Dim nword(1) As String
                                    nword(0) = Words(0)
                                    nword(1) = Words(1)
                                    UserDic.Add(nword)
                                    line = reader.ReadLine()
                                    count += 1
                                End If
                            End If
                        End While

                    End Using
                End If
            End If

            ' count covers both dictionaries as loaded; StartButton sets the maximum again to the
            ' entries it applies, since 設定 can grow the user dictionary.
            ProgressBar.Value = 0
            ProgressBar.Minimum = 0
            ProgressBar.Maximum = count

        Catch ex As Exception
            MessageBox.Show("辞書の読み込みに失敗しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Public Property UserDictionary As ArrayList
        Get
            ' Returns the same list object StartButton reads, so changes made through it take
            ' effect on the next conversion.
            Return UserDic
        End Get
        Set(value As ArrayList)
            UserDic = value
        End Set
    End Property

    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My.Settings.SrcFilename = SrcTextBox.Text
        My.Settings.DesFilename = DesTextBox.Text
        My.Settings.Save()
        ' The transforms are created in Form1_Load, so closing after a failed load still finds
        ' them set.
        encryptor.Dispose()
        decryptor.Dispose()

    End Sub

    Private Sub SrcButton_Click(sender As Object, e As EventArgs) Handles SrcButton.Click
        OpenFileDialog.FileName = ""
        OpenFileDialog.InitialDirectory = ""
        OpenFileDialog.Filter = "テキストファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
        OpenFileDialog.FilterIndex = 1
        OpenFileDialog.Title = "変換元ファイルを選択してください"
        OpenFileDialog.RestoreDirectory = True
        OpenFileDialog.CheckFileExists = True
        OpenFileDialog.CheckPathExists = True

        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            SrcTextBox.Text = OpenFileDialog.FileName
        End If
    End Sub

    Private Sub DesButton_Click(sender As Object, e As EventArgs) Handles DesButton.Click
        OpenFileDialog.FileName = ""
        OpenFileDialog.InitialDirectory = ""
        OpenFileDialog.Filter = "テキストファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
        OpenFileDialog.FilterIndex = 1
        OpenFileDialog.Title = "変換先ファイルを選択してください"
        OpenFileDialog.RestoreDirectory = True
        ' Existence checks are off so that a new output file name can be typed in.
        OpenFileDialog.CheckFileExists = False
        OpenFileDialog.CheckPathExists = False

        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            DesTextBox.Text = OpenFileDialog.FileName
        End If
    End Sub

    Private Sub StartButton_Click(sender As Object, e As EventArgs) Handles StartButton.Click
        Dim SrcFilename As String = SrcTextBox.Text
        Dim DesFilename As String = DesTextBox.Text

        Dim mojiretsu As String = ""

        Dim i As Integer

        If Not File.Exists(SrcFilename) Then
            MessageBox.Show("変換元ファイルが存在しません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        StartButton.Enabled = False
        ' Set from the current list sizes, so entries added to UserDic after startup are counted.
        ProgressBar.Maximum = dic.Count + UserDic.Count

        Try
            Dim reader As New StreamReader(SrcFilename, Encoding.GetEncoding("Shift_JIS"))
            mojiretsu = reader.ReadToEnd
            reader.Close()

        Catch ex As Exception
            MessageBox.Show("変換元ファイルの読み込みに失敗しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            StartButton.Enabled = True
            Exit Sub
        End Try

        For i = 0 To dic.Count - 1
            ' Replacements run in list order, so a later pair sees the output of earlier ones.
            ' With pairs A→B then B→C, an A in the source ends up as C.
            mojiretsu = mojiretsu.Replace(dic(i)(0), dic(i)(1))
            ProgressBar.Value = i
        Next

        ' SetupButton.Enabled stands for the registered state, so unregistered users get only the
        ' built-in dictionary.
        If SetupButton.Enabled Then
            For i = 0 To UserDic.Count - 1

                ' A User.dic line that starts with a tab, or a pair changed to an empty 変換前 in
                ' 設定, has nothing to replace; String.Replace would throw on it.
                If UserDic(i)(0) <> "" Then
                    mojiretsu = mojiretsu.Replace(UserDic(i)(0), UserDic(i)(1))
                End If
                ProgressBar.Value = dic.Count + i
            Next

        End If
        Try

            Dim writer As New StreamWriter(DesFilename, False, Encoding.GetEncoding("Shift_JIS"))

            ' WriteLine adds a line break after the text, so the output ends with one more newline
            ' than the converted string.
            writer.WriteLine(mojiretsu)
            writer.Close()
        Catch ex As Exception
            MessageBox.Show("変換先ファイルの書き込みに失敗しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        StartButton.Enabled = True
    End Sub

    Private Sub SetupButton_Click(sender As Object, e As EventArgs) Handles SetupButton.Click
        ' Form1 is disabled before Form2 is shown, and nothing in this class enables it again.
        Me.Enabled = False
        Form2.SetDic()
        Form2.Show()
    End Sub

    Private Sub SrcTextBox_DragEnter(sender As Object, e As DragEventArgs) Handles SrcTextBox.DragEnter

        ' Only file drops get the copy cursor; other data shows the no-drop cursor.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            'コピー可の場合、カーソル設定
            e.Effect = DragDropEffects.Copy

        Else

            'コピー不可の場合、カーソル設定
            e.Effect = DragDropEffects.None

        End If

    End Sub

    ''' <summary>
    ''' Only the first dropped file is used, with its whole path.
    ''' </summary>
    Private Sub SrcTextBox_DragDrop(sender As Object, e As DragEventArgs) Handles SrcTextBox.DragDrop
        '   エクスプローラーからドロップされたものがファイルならば
        '   ドロップされたファイル名をTextBoxに表示する

        'ドロップされたファイル名を取得する
        Dim ddfiles As String() = CType(e.Data.GetData(DataFormats.FileDrop, False), String())

        'TextBoxに表示する
        SrcTextBox.Text = ddfiles(0)

    End Sub

    Private Sub SecretButton_Click(sender As Object, e As EventArgs) Handles SecretButton.Click
        Dim i As Integer
        Dim line As String
        Dim ndic As New ArrayList
        Dim count As Integer = 0
        Dim Words As String()
        '   テキストボックスに入力された値でメッセージを表示する
        Dim filename As String = InputBox("辞書元テキスト", "辞書変換", "word.txt", 200, 100)
        If filename = "" Then
            Exit Sub
        End If
        SecretButton.Enabled = False
        '設定辞書作成
        Try
            Using reader As New StreamReader(filename, Encoding.GetEncoding("Shift_JIS"))

                line = reader.ReadLine()
                While line <> ""
                    If line <> "" Then

                        ' A word containing a slash splits into more than two parts and is
                        ' reported as a bad line.
                        Words = Split(line, "/")
                        If Words.Length <> 2 Then
                            MessageBox.Show((count + 1).ToString + "行目に表記違反があります。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' Ending the loop here still lets the code below rewrite
                            ' StrengthReplace.dic, containing only the pairs read before the bad
                            ' line.
                            line = ""
                        Else
                            Dim nword(1) As String
                            nword(0) = Words(0)
                            nword(1) = Words(1)
                            ndic.Add(nword)
                            line = reader.ReadLine()
                            count += 1
                        End If
                    End If
                End While

            End Using

            ProgressBar.Value = 0
            ProgressBar.Minimum = 0
            ProgressBar.Maximum = count

            ' The new file is not loaded into dic until Form1_Load runs again on the next start.
            Dim writer As New StreamWriter("StrengthReplace.dic", False, Encoding.GetEncoding("shift_jis"))
            For i = 0 To (ndic.Count - 1)
                Dim sencode As String() = New String(1) {}
                sencode(0) = EncryptString(ndic(i)(0), password.Substring(3, 20))
                sencode(1) = EncryptString(ndic(i)(1), password.Substring(1, 25))

                writer.WriteLine(sencode(0) & vbTab & sencode(1))
                ProgressBar.Value = i

                ' Lets the progress bar repaint while the loop keeps the UI thread busy.
                Application.DoEvents()
            Next
            writer.Close()

        Catch ex As Exception
            MessageBox.Show("辞書の読み込みに失敗しました。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        SecretButton.Enabled = True

    End Sub

    Private Function EncryptString(ByVal sourceString As String, ByVal password As String) As String

        Dim byteIn As Byte() = System.Text.Encoding.UTF8.GetBytes(sourceString)
        ' With the key and IV fixed at load, equal input always gives equal output, and Base64
        ' keeps the bytes safe to store as text in a tab-separated line.
        Dim byteOut As Byte() = encryptor.TransformFinalBlock(byteIn, 0, byteIn.Length)
        EncryptString = Convert.ToBase64String(byteOut)

    End Function

    Public Function DecryptString(ByVal sourceString As String, ByVal password As String) As String

        '復号化
        Dim byteIn As Byte() = System.Convert.FromBase64String(sourceString)
        ' Reverses EncryptString: Base64 text to bytes, decrypt, then UTF-8 bytes back to a
        ' string. Malformed input throws.
        Dim byteOut As Byte() = decryptor.TransformFinalBlock(byteIn, 0, byteIn.Length)
        DecryptString = System.Text.Encoding.UTF8.GetString(byteOut)

    End Function

    ''' <summary>
    ''' Produces the same key and IV for the same password every run, which lets files written by
    ''' SecretButton be read by Form1_Load later.
    ''' </summary>
    Private Sub GenerateKeyFromPassword(ByVal password As String, ByVal keySize As Integer, ByRef key As Byte(), ByVal blockSize As Integer, ByRef iv As Byte())
        'パスワードから共有鍵と初期化ベクトルを作成する
        'saltを決める
        Dim salt As Byte() = System.Text.Encoding.UTF8.GetBytes("saltは必ず8バイト以上")
        'Rfc2898DeriveBytesオブジェクトを作成する
        Dim deriveBytes As New System.Security.Cryptography.Rfc2898DeriveBytes(password, salt)
        '.NET Framework 1.1以下の場合
        '互換性のため、反復処理回数を1000回にする
        deriveBytes.IterationCount = 1000
        '共有鍵を作成する
        'GetBytesメソッドで、必要な大きさのバイト配列が取得できる
        key = deriveBytes.GetBytes(keySize \ 8)
        '初期化ベクトルを作成する
        iv = deriveBytes.GetBytes(blockSize \ 8)

    End Sub

    Private Sub regwrite(ByVal value As String)
        Dim regkey As Microsoft.Win32.RegistryKey
        ' CreateSubKey opens the key under HKEY_CURRENT_USER if it exists and creates it
        ' otherwise, so this works on first run.
        regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\SAKURA\SR")
        regkey.SetValue("regist", value)
        regkey.Close()

    End Sub
    Private Function regread() As Object
        Dim regString As String
        Dim regkey As Microsoft.Win32.RegistryKey
        regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\SAKURA\SR", False)
        If regkey Is Nothing Then
            ' A missing key reads as an empty string, which never matches the registered marker,
            ' so a first run is treated as unregistered.
            regread = ""
            Exit Function
        End If
        regString = regkey.GetValue("regist")
        regkey.Close()

        Return regString


    End Function

    Private Sub RegistButton_Click(sender As Object, e As EventArgs) Handles RegistButton.Click
        Dim stmp As String
        stmp = InputBox("登録", "登録キーを入力してください", "", 200, 100)
        ' On a match the marker is stored, so later starts pass the check in Form1_Load. User.dic
        ' is read only in Form1_Load, so registering does not load it in the current session.
        If stmp = password.Substring(25, 15) Then
            MessageBox.Show("登録ありがとうございます", "登録完了", MessageBoxButtons.OK, MessageBoxIcon.None)
            regwrite(password.Substring(1, 25))
            SetupButton.Enabled = True
            RegistButton.Visible = False


        End If


    End Sub
End Class
