' Shared helpers for the forms: regex extraction of links, emails and URIs from text, and counting
' of list entries by prefix, suffix, substring or domain suffix. Also file, web and process
' utilities. Text extractors funnel through getMatch and getMatches, both case-insensitive, and
' the link and URI patterns differ only in the scheme prefix. Web and file helpers report failure
' by returning an empty string or False. Several route exceptions to handleError, which shows a
' message box and also writes to the console when bDebug is set. Downloads chain three steps: a
' save dialog picks the path, downloadFileToFilePath fetches the text, and saveStringToFile writes
' it.
Option Explicit On
Imports System
Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Drawing
Imports System.Windows.Forms
Module mFunctions
    ''' <summary>
    ''' When True, handleError also writes each error to the console through debugMessage, on top of
    ''' the message box.
    ''' </summary>
    Public bDebug As Boolean = False
    ''' <summary>
    ''' Built once when the module is first used, from softwareVersion; for assembly version 1.2.3
    ''' this reads "Version (1.2.3) File load complete.".
    ''' </summary>
    Public sDefaultStatus As String = "Version (" & mFunctions.softwareVersion & ") File load complete."

#Region "Helper Methods"
    'Set a tool tip
    Public Sub setTT(oCtrl As Control, sCaption As String, Optional sTitle As String = "")
        ' Each call makes its own ToolTip component, so calling this twice for one control
        ' attaches two tooltips rather than replacing the caption.
        Dim newToolTip As New ToolTip
        newToolTip.Active = True
        ' Setting AutomaticDelay resets the other delays from it, so it comes first and
        ' InitialDelay and AutoPopDelay below then override those derived values.
        newToolTip.AutomaticDelay = 25
        newToolTip.AutoPopDelay = 5000
        newToolTip.BackColor = Color.Black
        newToolTip.ForeColor = Color.White
        newToolTip.InitialDelay = 25
        newToolTip.ToolTipTitle = sTitle
        newToolTip.UseAnimation = True
        newToolTip.UseFading = True
        newToolTip.SetToolTip(oCtrl, sCaption)
    End Sub

    'Get URI from URL
    Public Function getURI(ByVal sText As String, ByVal sURIType As String) As String
        Return getMatch(sText, sURIType & "://([\w+?\.\w+])+([a-zA-Z0-9\~\!\@\#\$\%\^\&\*\(\)_\-\=\+\\\/\?\.\:\;\'\,]*)?")
    End Function
    'Get one match
    Public Function getMatch(ByVal sText As String, ByVal sRegex As String) As String
        ' There is no try block here, so a pattern that fails to parse throws to the caller,
        ' unlike getMatches.
        Dim oMReg As New Regex(sRegex, RegexOptions.IgnoreCase)
        Dim oMatch As Match = oMReg.Match(sText)
        If oMatch.Success Then
            Return oMatch.Value
        Else
            Return Nothing
        End If
    End Function
    'Get a list of matches
    Public Function getMatches(ByVal sText As String, ByVal sRegex As String) As List(Of String)
        ' An error such as an invalid pattern yields Nothing, while text with no matches yields an
        ' empty list, so callers must handle both.
        Try
            Dim oMReg As New Regex(sRegex, RegexOptions.IgnoreCase)
            Dim myList As New List(Of String)
            For Each sMatch As Match In oMReg.Matches(sText)
                myList.Add(sMatch.Value)
            Next
            Return myList
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    'Debug Method
    Public Sub debugMessage(ByVal sMessage As String)
        Console.WriteLine(sMessage)
    End Sub
    'Get a list of emails from a string
    Public Function getEmails(ByVal sText As String) As List(Of String)
        ' Duplicates are kept, in the order they occur in the text.
        Return mFunctions.getMatches(sText, "[-0-9a-zA-Z.+_]+@[-0-9a-zA-Z.+_]+\.[a-zA-Z]{2,4}")
    End Function
    'Get a list of links from a string
    Public Function getLinks(ByVal sText As String) As List(Of String)
        ' The "(s)?" group makes this match both http and https; otherwise it is the same pattern
        ' that getURIs builds.
        Return mFunctions.getMatches(sText, "http(s)?://([\w+?\.\w+])+([a-zA-Z0-9\~\!\@\#\$\%\^\&\*\(\)_\-\=\+\\\/\?\.\:\;\'\,]*)?")
    End Function
    'Get a a list of URIs of a specific type
    Public Function getURIs(ByVal sText As String, ByVal sURIType As String) As List(Of String)
        Return getMatches(sText, sURIType & "://([\w+?\.\w+])+([a-zA-Z0-9\~\!\@\#\$\%\^\&\*\(\)_\-\=\+\\\/\?\.\:\;\'\,]*)?")
    End Function
    Public Function getIP(ByVal sURL) As String
        Try
            If sURL.Contains("://") Then
                Return Dns.GetHostEntry(New Uri(sURL).Host).AddressList(0).ToString
            Else
                Return Dns.GetHostEntry(sURL).AddressList(0).ToString
            End If
        Catch ex As Exception
            ' On failure the user sees a message box and the caller receives the literal text
            ' "Failed to get IP" in place of an address.
            handleError("Failed to get IP", ex)
            getIP = "Failed to get IP"
        End Try

    End Function
    'Get the domain from a URL
    Public Function getDomain(ByVal sURL As String) As String
        Try
            Dim myURI As New System.Uri(sURL)
            Dim sDomain = myURI.GetLeftPart(UriPartial.Authority)
            Return sDomain
        Catch ex As Exception
            Return ""
        End Try
    End Function
    'Get a file name from the user
    Public Function getFileName(ByVal sExtension As String, ByVal sDescription As String, ByVal sInitDirectory As String) As String
        Dim myFile As New OpenFileDialog
        With myFile
            .InitialDirectory = sInitDirectory
            ' For ("csv", "CSV files") the filter becomes "CSV files(*.csv)|*.csv|All files
            ' (*.*)|*.*".
            .Filter = sDescription & "(*." & sExtension & ")|*." & sExtension & "|All files (*.*)|*.*"
            .RestoreDirectory = True
        End With
        ' Any result other than Cancel returns the chosen name; cancelling returns "".
        If (myFile.ShowDialog() <> DialogResult.Cancel) Then
            Return myFile.FileName
        Else
            Return ""
        End If
    End Function
    'Check stats
    Public Function CountDomainNameType(ByVal sSearchString As String, ByVal mylist As List(Of String)) As Integer
        CountDomainNameType = 0
        For Each l As String In mylist
            If getDomain(l).EndsWith(sSearchString) Then
                CountDomainNameType += 1
            End If
        Next

        Return CountDomainNameType
    End Function
    Public Function CountContains(ByVal sSearchString As String, ByVal mylist As List(Of String)) As Integer
        CountContains = 0
        For Each l As String In mylist
            ' Both sides are trimmed, and the test is case-sensitive, as in CountEndsWith.
            ' CountStartsWith lower-cases both sides.
            If l.Trim.Contains(sSearchString.Trim) Then
                CountContains += 1
            End If
        Next
        Return CountContains
    End Function
    Public Function CountStartsWith(ByVal sSearchString As String, ByVal mylist As List(Of String)) As Integer
        CountStartsWith = 0
        For Each l As String In mylist
            If l.Trim.ToLower.StartsWith(sSearchString.Trim.ToLower) Then
                CountStartsWith += 1
            End If
        Next
        Return CountStartsWith
    End Function
    Public Function CountEndsWith(ByVal sSearchString As String, ByVal mylist As List(Of String)) As Integer
        CountEndsWith = 0
        For Each l As String In mylist
            ' For example, ".COM" does not match "x.com".
            If l.Trim.EndsWith(sSearchString.Trim) Then
                CountEndsWith += 1
            End If
        Next
        Return CountEndsWith
    End Function

    'Exec file
    Public Sub execFile(ByVal FileName As String, Optional sArguments As String = "")
        Dim oProcess As New Process
        With oProcess
            ' Mono's shell execute on Unix opens no URL or mailto: address, so a target that is not
            ' a file goes to xdg-open as its argument.
            If Environment.OSVersion.Platform = PlatformID.Unix AndAlso Not IO.File.Exists(FileName) Then
                sArguments = """" & FileName & """"
                FileName = "xdg-open"
            End If
            .StartInfo.FileName = FileName
            .StartInfo.UseShellExecute = True
            .StartInfo.RedirectStandardOutput = False
            .StartInfo.Arguments = sArguments
            .Start()
            ' Dispose releases the process object right after Start without waiting, and the
            ' launched program keeps running.
            .Dispose()
        End With
    End Sub
    Public Function openEmail(ByVal EmailAddress As String, Optional ByVal Subject As String = "", Optional ByVal Body As String = "") As Boolean
        openEmail = True
        Dim cAddress As String = EmailAddress
        ' The "mailto:" prefix is added only when missing, compared case-insensitively.
        If (LCase(Left(cAddress, 7)) <> "mailto:") Then cAddress = "mailto:" & cAddress
        If (Subject <> "") Then
            cAddress = cAddress & "?subject=" & Uri.EscapeDataString(Subject)
        End If
        If (Body <> "") Then
            cAddress = cAddress & IIf(Subject = "", "?", "&") & "body=" & Uri.EscapeDataString(Body)
        End If
        Try
            ' If no handler can be launched, the function returns False instead of throwing.
            execFile(cAddress)
        Catch
            openEmail = False
        End Try
    End Function
    'Get a web page
    Public Function getWebPage(ByVal sURL As String) As String
        Try
            ' Any failure returns "", including an HTTP error status (GetResponse throws on one),
            ' so callers cannot tell an empty page from an error.
            Dim objRequest As System.Net.HttpWebRequest = _
        DirectCast(System.Net.HttpWebRequest.Create(sURL), System.Net.HttpWebRequest)
            Dim objResponse As System.Net.HttpWebResponse = _
                DirectCast(objRequest.GetResponse(), System.Net.HttpWebResponse)
            Dim objStream As System.IO.Stream = objResponse.GetResponseStream()
            Dim objReader As System.IO.StreamReader = New System.IO.StreamReader(objStream)
            ' The whole body is read into memory, decoded as UTF-8 unless a byte order mark says
            ' otherwise.
            Dim sReturn As String = objReader.ReadToEnd()
            objResponse.Close()
            objReader.Close()
            Return sReturn
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Function getWebPageTitle(ByVal sURL As String) As String
        Dim sStrHTML As String = mFunctions.getWebPage(sURL)
        If (sStrHTML = "") Then Return ""
        Try
            Dim sArray As String()
            ' Splitting on "<title>" and then "</title>" takes the text between the first pair.
            ' With no plain "<title>" tag, for example one with attributes, sArray(1) throws and
            ' "" is returned.
            sArray = System.Text.RegularExpressions.Regex.Split(sStrHTML, "<title>", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            sArray = System.Text.RegularExpressions.Regex.Split(sArray(1), "</title>", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return sArray(0)
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Function saveStringToFileShowSaveDialog(ByVal sString As String, Optional sDefaultFileName As String = "") As Boolean
        Dim myFile As New SaveFileDialog
        saveStringToFileShowSaveDialog = False
        With myFile
            .Filter = "All Files|*.*"
            ' ".txt" is appended before sanitizing, so a default of "a/b" is offered as "a_b.txt".
            .FileName = mFunctions.validateFilename(sDefaultFileName & ".txt")
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Stays False if the user cancels the dialog.
                saveStringToFileShowSaveDialog = mFunctions.saveStringToFile(sString, .FileName)
            End If
        End With
    End Function
    'Saves a string to file
    Public Function saveStringToFile(ByVal sString As String, ByVal sPath As String) As Boolean
        saveStringToFile = False
        Try
            ' FileMode.Create truncates an existing file, and FileShare.None makes the open fail
            ' if another process holds the file; that failure lands in the catch.
            Dim fs As System.IO.FileStream = New System.IO.FileStream(sPath, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            Dim sw As System.IO.StreamWriter = New System.IO.StreamWriter(fs)
            ' WriteLine adds a line break, so the file ends one newline longer than sString.
            sw.WriteLine(sString)
            sw.Close()
            fs.Close()
            saveStringToFile = True
        Catch ex As Exception
            handleError("Error in saveStringToFile.", ex)
            Return False
        End Try
        Return saveStringToFile
    End Function
    'Lets the user choose the location to save the file to, a default name can be given
    Public Function downloadFileChooseSaveLocation(ByVal sURL As String, Optional ByVal sDefaultFileName As String = "") As Boolean
        downloadFileChooseSaveLocation = False
        Try
            Dim myFile As New SaveFileDialog
            With myFile
                .Filter = "All Files|*.*"
                .FileName = sDefaultFileName
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' A cancelled dialog and a failed download both leave the result False;
                    ' download errors were already reported by downloadFileToFilePath.
                    If mFunctions.downloadFileToFilePath(sURL, .FileName) Then
                        downloadFileChooseSaveLocation = True
                    End If
                End If
            End With
        Catch ex As Exception
            handleError("Error in downloadFileChooseSaveLocation : ", ex)
        End Try
    End Function
    'Download a file from a URL to a file
    Public Function downloadFileToFilePath(ByVal sURL As String, ByVal sFileSavePath As String) As Boolean
        Try
            Dim sFileContents As String
            Using myWebClient As New System.Net.WebClient
                ' The body is fetched as text and then passed through saveStringToFile, so the
                ' saved file gains a trailing newline.
                sFileContents = myWebClient.DownloadString(sURL)
            End Using
            If sFileContents IsNot Nothing Then
                ' An empty download counts as failure, and no file is written.
                If sFileContents = "" Then
                    Return False
                End If
                If Not mFunctions.saveStringToFile(sFileContents, sFileSavePath) Then Return False
            End If
            Return True
        Catch ex As Exception
            handleError("Error in downloadFileToFilePath : ", ex)
            Return False
        End Try
    End Function

    Public Sub handleError(ByVal sMessage As String, ex As Exception)
        If bDebug Then
            mFunctions.debugMessage(sMessage & " " & ex.Message)
        End If
        ' The message box is shown whether or not bDebug is set.
        MessageBox.Show(sMessage & vbCrLf & ex.Message)
    End Sub
    Public Function validateFilename(ByVal name As String) As String
        Dim invalidChars As String = Regex.Escape(New String(Path.GetInvalidFileNameChars()))
        ' The first alternative turns a trailing run of dots, with any invalid characters before
        ' it, into one "_". The second turns each run of invalid characters into one "_". For
        ' example, "a/b." becomes "a_b_".
        Dim invalidRegStr As String = String.Format("([{0}]*\.+$)|([{0}]+)", invalidChars)
        Return Regex.Replace(name, invalidRegStr, "_")
    End Function
    Public Function stringReplaceTabsWithSpaces(ByVal sValue As String) As String
        ' Each tab becomes exactly one space, not padding to a tab stop.
        Return sValue.Replace(vbTab, " ")
    End Function
    Public Function softwareVersion() As String
        Dim oVersion = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        Return oVersion.Major & "." & oVersion.Minor & "." & oVersion.Build
    End Function

    Public Function textFileToList(ByVal sTextFile As String) As List(Of String)
        ' There is no catch here, so a missing or unreadable file throws to the caller.
        Dim oFS As New StreamReader(sTextFile)
        Dim myList As New List(Of String)
        While oFS.Peek() <> -1
            Dim sValue As String = oFS.ReadLine
            ' Lines that are empty or only whitespace are skipped; the lines kept are stored
            ' untrimmed.
            If sValue.Trim <> "" Then
                myList.Add(sValue)
            End If
        End While
        oFS.Close()
        Return myList
    End Function

#End Region

End Module
