''' <summary>
''' プログラム共通の情報と共通処理
''' </summary>
Public Class gpbase
    ''' <summary>
    ''' Folder of the running executable, with no trailing separator, set by start_program.
    ''' error_log and the callers build file paths from it, so start_program must run before them,
    ''' or the log path comes out as "\.log" relative to the working folder.
    ''' </summary>
    Public Shared cur_path As String = ""
    Public Shared prog_name As String = ""
    Public Shared man_path As String = ""
    Public Shared gr_message As String = ""

    'プログラム開始時の共通設定（実行フォルダ、プログラム名、マニュアルフォルダ）
    Public Shared Sub start_program()
        ' Trimming a trailing "\" or "/" lets later code join with "\" without doubling it.
        cur_path = System.AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        ' The name comes from the entry assembly's file, without its extension; for example, a
        ' program started from C:\app\tool.exe gets "tool".
        prog_name = System.IO.Path.GetFileNameWithoutExtension(System.Reflection.Assembly.GetEntryAssembly().Location)
        man_path = cur_path
    End Sub

    'エラーログ出力（<cur_path>\<prog_name>.log へ追記）
    Public Shared Sub error_log(ByVal msg As String)
        ' Opened in append mode on every call and closed straight after, in the system's default
        ' ANSI encoding, so each message adds one time-stamped line.
        Dim sw As New System.IO.StreamWriter(cur_path & "\" & prog_name & ".log", True, System.Text.Encoding.Default)
        sw.WriteLine(Now.ToString("yyyy/MM/dd HH:mm:ss") & " " & msg)
        sw.Close()
    End Sub

    'テキストファイルのエンコード判定（BOM、UTF-8として正しいか、それ以外は既定）
    Public Shared Function get_textfile_encoding(ByVal filename As String) As System.Text.Encoding
        Dim bs As Byte() = System.IO.File.ReadAllBytes(filename)
        ' Byte order marks are checked first: UTF-8 (EF BB BF), then UTF-16 little-endian (FF FE),
        ' then UTF-16 big-endian (FE FF).
        If bs.Length >= 3 AndAlso bs(0) = &HEF AndAlso bs(1) = &HBB AndAlso bs(2) = &HBF Then
            Return System.Text.Encoding.UTF8
        End If
        If bs.Length >= 2 AndAlso bs(0) = &HFF AndAlso bs(1) = &HFE Then
            Return System.Text.Encoding.Unicode
        End If
        If bs.Length >= 2 AndAlso bs(0) = &HFE AndAlso bs(1) = &HFF Then
            Return System.Text.Encoding.BigEndianUnicode
        End If
        Try
            ' With throwOnInvalidBytes True, decoding the whole file raises
            ' DecoderFallbackException at the first invalid sequence. A pure ASCII file or an
            ' empty file decodes cleanly and is reported as UTF-8 without a BOM.
            Dim utf8 As New System.Text.UTF8Encoding(False, True)
            utf8.GetString(bs)
            Return utf8
        Catch ex As System.Text.DecoderFallbackException
            Return System.Text.Encoding.Default
        End Try
    End Function

    '設定ファイルに書くログインと接続文字列を、このユーザーだけが戻せる形（DPAPI、Base64）にする
    Public Shared Function protect_text(ByVal text As String) As String
        Dim bs As Byte() = System.Text.Encoding.UTF8.GetBytes(text)
        ' DPAPI with CurrentUser scope and no extra entropy: only the same Windows user can
        ' reverse the result, and the Base64 form lets it sit in a text settings file.
        Return Convert.ToBase64String(System.Security.Cryptography.ProtectedData.Protect(bs, Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
    End Function

    'protect_text で書いた項目を戻す。戻せない項目（平文で書かれた以前の設定ファイル）はそのまま返す
    Public Shared Function unprotect_text(ByVal text As String) As String
        ' Any failure returns the input unchanged, whether the text is not Base64 or DPAPI cannot
        ' decrypt it. A plain value that happens to be valid Base64 also fails in Unprotect and
        ' comes back as it is.
        Try
            Dim bs As Byte() = Convert.FromBase64String(text)
            Return System.Text.Encoding.UTF8.GetString(System.Security.Cryptography.ProtectedData.Unprotect(bs, Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
        Catch ex As Exception
            Return text
        End Try
    End Function

    'CSVの""で囲む項目用に " を "" へ変換
    Public Shared Function cnvcsvtext(ByVal text As String) As String
        ' Only doubles the quotes, so a"b becomes a""b; the caller adds the enclosing quotes.
        Return text.Replace("""", """""")
    End Function
End Class
