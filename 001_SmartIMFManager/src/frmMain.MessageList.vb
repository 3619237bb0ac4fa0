' Builds and drives the message grid of the main form from the .EML files in the archive folder.
' loadDS counts the files, picks fast or normal mode, labels the columns and starts bgwDataLoad.
' loadDSbgw runs on that worker: it merges the DisplayCache.xml row cache with the folder
' contents, reads headers through getHeader in normal mode, and marks recipients found in the
' directory via getADList and IsUserAD. Grid events then show the selected file's text through
' showCurrentMessage and displayMessage, fill headers on click for fast-mode rows, and delete rows
' and files. Option Compare Text makes = comparisons and Select Case on strings in this file
' case-insensitive.
Option Compare Text

Imports System.DirectoryServices
Imports System.ComponentModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Load Data"

    ''' <summary>
    ''' Reads the header block of one EML file line by line, then cleans and decodes From, To and
    ''' Subject. Reading stops at the blank line that ends the headers, at end of file, after
    ''' MaxReadLines lines, or once four fields have been counted. Missing or locked files give
    ''' empty fields and the getString("0003") text as subject.
    ''' </summary>
    Private Function getHeader(ByVal filePath As String) As EMLheader
        ' Fields are assigned without New, so EMLheader is a value type. Setting every field to ""
        ' means the later Contains and Trim calls never meet Nothing, and the general catch still
        ' returns defined values.
        Dim header As EMLheader
        header.fieldFROM = ""
        header.fieldTO = ""
        header.fieldSUBJECT = ""
        header.fieldSCL = ""
        ' X-Sender and X-Receiver values are kept apart and used only when From or To end up
        ' empty.
        Dim senderAddress As String = ""
        Dim receiverAddress As String = ""

        Try
            ' Without UseCodepage the system default encoding is used. With it,
            ' RFC2047Decoder.getEncodingFromEmail chooses the encoding for the file.
            Dim emlEncoding As Text.Encoding = System.Text.Encoding.Default
            If oSettings.UseCodepage = True Then
                emlEncoding = RFC2047Decoder.getEncodingFromEmail(filePath)
            End If
            Using sr As New IO.StreamReader(filePath, emlEncoding)
                'reading the stream *IS* adding a delay
                Dim maxReadLines As Integer = oSettings.MaxReadLines
                ' lines counts every line read, including folded continuation lines. With
                ' MaxReadLines = 1 the loop ends after the first pass, because lines becomes 2.
                Dim lines As Integer = 1
                Dim fieldsFound As Integer = 0
                ' The four counted fields are To, From, Subject and the first X-SCL. A repeated
                ' To, From or Subject header counts again and overwrites the earlier value.
                Dim maxFields As Integer = 4
                Dim currentLine As String = ""
                Dim lineReadAhead As Boolean = False
                If sr.BaseStream.CanRead = True Then
                    Do
                        ' After a folded-header loop the next unread line is already in
                        ' currentLine, so lineReadAhead skips one ReadLine and lets that line be
                        ' matched on the next pass instead of being lost.
                        If lineReadAhead = False Then
                            currentLine = sr.ReadLine
                        End If
                        If lineReadAhead = True Then
                            lineReadAhead = False
                        End If
                        If Not currentLine Is Nothing Then
                            ' A blank line ends the header section, so the body is never read. If
                            ' a fold loop stopped on a blank line, that read-ahead line ends the
                            ' loop here on the next pass.
                            If currentLine = "" Then
                                Exit Do
                            ElseIf currentLine.StartsWith("x-sender:", StringComparison.CurrentCultureIgnoreCase) AndAlso currentLine.Length > 10 Then
                                senderAddress = Trim(currentLine.Substring(10))
                            ElseIf currentLine.StartsWith("x-receiver:", StringComparison.CurrentCultureIgnoreCase) AndAlso currentLine.Length > 12 Then
                                Dim xReceiverAddress As String = Trim(currentLine.Substring(12))
                                If receiverAddress.Length < 1 Then
                                    receiverAddress = xReceiverAddress
                                Else
                                    receiverAddress = receiverAddress & ", " & xReceiverAddress
                                End If
                            ElseIf currentLine.StartsWith("To:", StringComparison.CurrentCultureIgnoreCase) AndAlso currentLine.Length > 4 Then
                                header.fieldTO = Trim(currentLine.Substring(4))
                                currentLine = sr.ReadLine
                                lines += 1
                                ' The line that ended the fold, or Nothing at end of file, stays
                                ' in currentLine for the next pass.
                                lineReadAhead = True
                                ' Length > 0 is checked first so that
                                ' Char.IsWhiteSpace(currentLine, 0) never indexes an empty string.
                                Do While Not currentLine Is Nothing AndAlso currentLine.Length > 0 AndAlso (Char.IsWhiteSpace(currentLine, 0) OrElse currentLine.StartsWith("=?"))
                                    header.fieldTO = header.fieldTO & currentLine
                                    currentLine = sr.ReadLine
                                    lines += 1
                                Loop
                                fieldsFound = fieldsFound + 1
                            ElseIf currentLine.StartsWith("From:", StringComparison.CurrentCultureIgnoreCase) AndAlso currentLine.Length > 6 Then
                                ' This works like To: "From:" is 5 characters plus a space. Folded
                                ' lines are appended, and the next unfolded line is read ahead.
                                header.fieldFROM = Trim(currentLine.Substring(6))
                                currentLine = sr.ReadLine
                                lines += 1
                                lineReadAhead = True
                                Do While Not currentLine Is Nothing AndAlso currentLine.Length > 0 AndAlso (Char.IsWhiteSpace(currentLine, 0) OrElse currentLine.StartsWith("=?"))
                                    header.fieldFROM = header.fieldFROM & currentLine
                                    currentLine = sr.ReadLine
                                    lines += 1
                                Loop
                                fieldsFound = fieldsFound + 1
                            ElseIf currentLine.StartsWith("Subject:", StringComparison.CurrentCultureIgnoreCase) AndAlso currentLine.Length > 9 Then
                                ' This works like To: "Subject:" is 8 characters plus a space.
                                header.fieldSUBJECT = Trim(currentLine.Substring(9))
                                currentLine = sr.ReadLine
                                lines += 1
                                lineReadAhead = True
                                Do While Not currentLine Is Nothing AndAlso currentLine.Length > 0 AndAlso (Char.IsWhiteSpace(currentLine, 0) OrElse currentLine.StartsWith("=?"))
                                    header.fieldSUBJECT = header.fieldSUBJECT & currentLine
                                    currentLine = sr.ReadLine
                                    lines += 1
                                Loop
                                fieldsFound = fieldsFound + 1
                            ElseIf currentLine.StartsWith("X-SCL:", StringComparison.CurrentCultureIgnoreCase) AndAlso currentLine.Length > 7 Then
                                'special: this is a valid line, but not a "field"; X-SCL occurs 10-15 times, so only its first line counts
                                If header.fieldSCL = "" Then fieldsFound = fieldsFound + 1
                                ' Every X-SCL line overwrites the value, so the stored score is
                                ' the last one read before the loop stops. The value starts after
                                ' "X-SCL: ".
                                header.fieldSCL = Trim(currentLine.Substring(7))
                            End If
                            ' Each pass adds one to lines. A folded header has already added its
                            ' extra lines.
                            lines += 1
                        End If
                    Loop Until fieldsFound >= maxFields Or currentLine Is Nothing Or lines >= maxReadLines
                Else
                    ' A stream that cannot be read gives the same result as a missing file.
                    header.fieldFROM = ""
                    header.fieldTO = ""
                    header.fieldSUBJECT = getString("0003")
                    header.fieldSCL = ""
                End If
            End Using
            If header.fieldFROM.Contains("""") Then
                header.fieldFROM = header.fieldFROM.Replace("""", " ").Trim
            End If
            If header.fieldTO.Contains("""") Then
                header.fieldTO = header.fieldTO.Replace("""", " ").Trim
            End If
            If header.fieldTO.Trim.StartsWith("<") Then
                header.fieldTO = header.fieldTO.Replace("<", "")
                header.fieldTO = header.fieldTO.Replace(">", "").Trim
            End If
            If header.fieldFROM.Trim.StartsWith("<") Then
                header.fieldFROM = header.fieldFROM.Replace("<", "")
                header.fieldFROM = header.fieldFROM.Replace(">", "").Trim
            End If
            ' A single Replace pass halves runs of spaces, so three spaces become two.
            If header.fieldTO.Trim.Contains("  ") Then
                header.fieldTO = header.fieldTO.Replace("  ", " ")
            End If
            If header.fieldFROM.Trim.Contains("  ") Then
                header.fieldFROM = header.fieldFROM.Replace("  ", " ")
            End If

            ' Decoding runs only when both encoded-word markers "=?" and "?=" appear. This happens
            ' after the quote and bracket clean-up.
            If oSettings.UseCodepage = True Then
                'decode
                If header.fieldFROM.Contains("=?") AndAlso header.fieldFROM.Contains("?=") Then
                    header.fieldFROM = RFC2047Decoder.RFC2047decode(header.fieldFROM).Trim
                End If
                If header.fieldTO.Contains("=?") AndAlso header.fieldTO.Contains("?=") Then
                    header.fieldTO = RFC2047Decoder.RFC2047decode(header.fieldTO).Trim
                End If
                If header.fieldSUBJECT.Contains("=?") AndAlso header.fieldSUBJECT.Contains("?=") Then
                    header.fieldSUBJECT = RFC2047Decoder.RFC2047decode(header.fieldSUBJECT).Trim
                End If
            End If

            ' An empty From falls back to the X-Sender address wrapped in square brackets. An
            ' empty To falls back to the joined X-Receiver list.
            If header.fieldFROM.Trim.Length < 1 AndAlso senderAddress.Trim.Length > 0 Then
                header.fieldFROM = "[" & senderAddress & "]"
            End If
            If header.fieldTO.Trim.Length < 1 AndAlso receiverAddress.Trim.Length > 0 Then
                header.fieldTO = receiverAddress
            End If
        Catch ex As IO.FileNotFoundException
            header.fieldFROM = ""
            header.fieldTO = ""
            header.fieldSUBJECT = getString("0003")
            header.fieldSCL = ""
        Catch ex As UnauthorizedAccessException
            'no more stupid popup-spam
            header.fieldFROM = ""
            header.fieldTO = ""
            header.fieldSUBJECT = getString("0003")
            header.fieldSCL = ""
        Catch ex As Exception
            MsgBox("getHeader Error:  " & vbNewLine & ex.ToString)
        End Try

        Return header
    End Function

    ''' <summary>
    ''' Does nothing when the archive folder does not exist. Otherwise it counts top-level *.EML
    ''' files and prepares the argument for bgwDataLoad.
    ''' </summary>
    Private Sub loadDS()
        If IO.Directory.Exists(localPaths.ArchiveFolderPath) Then
            Dim fileCount As Integer = IO.Directory.GetFiles(localPaths.ArchiveFolderPath, "*.EML", IO.SearchOption.TopDirectoryOnly).Length
            Dim arg As New bgwDataLoadStructure
            arg.fileCount = fileCount
            arg.ADtag = oSettings.ADFilterEnabled

            ' The bar is shown only above 1000 files. Its Maximum is the file count, matching
            ' loadDSbgw, which reports a running total that grows by 10 every tenth file.
            If fileCount > 1000 Then
                arg.showProgress = True
                progBar.Visible = True
                progBar.Maximum = fileCount
                progBar.Step = 10
            Else
                arg.showProgress = False
                progBar.Visible = False
            End If

            If fileCount > 0 Then
                displaySync("loadData")

                statusMsg("custom", getString("0115") & " " & fileCount & " " & getString("0121"), "", "", "", "")
                ' UseFastMode is compared as text, and any other value leaves arg.type and
                ' fastMode unchanged. In Auto, fast mode starts at fileCount >= FastModeThreshold
                ' - 1: with a threshold of 500, 499 files already load fast.
                Select Case oSettings.UseFastMode
                    Case "True"
                        arg.type = "fast"
                        fastMode = True
                    Case "False"
                        arg.type = "normal"
                        fastMode = False
                    Case "Auto"
                        If fileCount + 1 >= oSettings.FastModeThreshold Then
                            arg.type = "fast"
                            fastMode = True
                        Else
                            arg.type = "normal"
                            fastMode = False
                        End If
                End Select

                With dgvSpam
                    .Columns.Item("colSize").HeaderText = getString("0323")
                    ' The date column title is the getString("0294") text without its last
                    ' character.
                    .Columns.Item("colFileDate").HeaderText = getString("0294").Substring(0, getString("0294").Length - 1)
                    ' Fast-mode rows hold no header data until clicked, so the columns get
                    ' different titles in that mode.
                    If fastMode = True Then
                        .Columns.Item("colHeaderTO").HeaderText = getString("0212")
                        .Columns.Item("colHeaderFROM").HeaderText = getString("0096")
                        .Columns.Item("colHeaderSUBJECT").HeaderText = getString("0204")
                    Else
                        .Columns.Item("colHeaderTO").HeaderText = getString("0211")
                        .Columns.Item("colHeaderFROM").HeaderText = getString("0095")
                        .Columns.Item("colHeaderSUBJECT").HeaderText = getString("0203")
                    End If
                End With

                ' Binding to the grid stays suspended while the worker builds the data set.
                SpamBS.SuspendBinding()
                bgwDataLoad.RunWorkerAsync(arg)
            Else
                ' With no files the grid data is cleared. "Auto" means normal mode here, because
                ' there is nothing to weigh.
                displaySync("noData")
                Me.dsDGV.Spam.Clear()
                Select Case oSettings.UseFastMode
                    Case "True"
                        fastMode = True
                    Case "False", "Auto"
                        fastMode = False
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on bgwDataLoad. It builds the display data set from the cached rows plus the current
    ''' folder and writes the result back to the cache. The Exists column works as a mark: every row
    ''' whose file is present is set to 1, rows still at 0 are deleted, and survivors are reset to
    ''' 0. The saved cache therefore always holds 0. Cancellation sets e.Cancel and returns Nothing.
    ''' </summary>
    Private Function loadDSbgw(ByVal arg As bgwDataLoadStructure, ByVal worker As BackgroundWorker, ByVal e As DoWorkEventArgs) As dsDGV
        Dim folderDirInfo As New IO.DirectoryInfo(localPaths.ArchiveFolderPath)
        If Not folderDirInfo.Exists Then
            ' The folder is checked again because it may have gone away since loadDS checked it.
            Throw New ArgumentException(getString("0020"), "missingFolder")
        End If
        Dim fileList() As IO.FileInfo = folderDirInfo.GetFiles("*.EML", IO.SearchOption.TopDirectoryOnly)

        Dim currFile As IO.FileInfo
        Dim singleHeader As EMLheader
        Dim progress As Integer = 0
        Dim cacheFilePath As String
        Dim cacheFilePathOriginal As String
        Dim counter As Integer = 0

        Dim createFile As Boolean = False
        Dim ADtag As Boolean = arg.ADtag

        ' fileCount comes from loadDS, not from fileList, so an empty count at start aborts the
        ' load even if files arrived since.
        If arg.fileCount = 0 Then
            Throw New ArgumentException(getString("0133"), "fileCount")
        End If

        cacheFilePath = ""
        ' appPath is joined without a separator, so it must end with one.
        cacheFilePathOriginal = appPath & "DisplayCache.xml"
        ' On a remote run the cache lives in the program's own folder. It is seeded once by
        ' copying the appPath cache if one exists.
        If isRemote Then
            cacheFilePath = My.Application.Info.DirectoryPath & "\DisplayCache.xml"
            If IO.File.Exists(cacheFilePath) = False Then
                If IO.File.Exists(cacheFilePathOriginal) Then
                    IO.File.Copy(cacheFilePathOriginal, cacheFilePath)
                End If
            End If
        Else
            cacheFilePath = appPath & "DisplayCache.xml"
        End If

        Dim ADList As New List(Of String)
        If ADtag = True Then
            getADList(ADList)
        End If
        ' getADList sets the caller's list to Nothing on failure. Turning ADtag off then prevents
        ' IsUserAD lookups.
        If ADList Is Nothing Then
            ADtag = False
        End If

        Using displayDataSet As New dsDGV
            With displayDataSet
                ' BeginLoadData turns off notifications, index maintenance and constraints for the
                ' bulk load. EndLoadData below turns them back on.
                .Spam.BeginLoadData()
                If IO.File.Exists(cacheFilePath) Then
                    ' Cached rows keep the header values from the run that created them. A row
                    ' added in fast mode therefore still shows its file name as subject in a later
                    ' normal load.
                    .ReadXml(cacheFilePath)
                Else
                    createFile = True
                End If

                For Each currFile In fileList
                    If worker.CancellationPending Then
                        e.Cancel = True
                        Return Nothing
                    End If
                    With currFile
                        If createFile = False Then
                            ' FindByFileName implies FileName is the table key. A cache hit only
                            ' gets marked, and its file is not read again.
                            Dim cachedRow As dsDGV.SpamRow = displayDataSet.Spam.FindByFileName(.Name)
                            If cachedRow Is Nothing Then
                                Dim spamRow As dsDGV.SpamRow = displayDataSet.Spam.NewSpamRow
                                ' Fast mode stores only file metadata, with the file name as
                                ' subject, and never opens the file. Normal mode reads the header
                                ' through getHeader.
                                Select Case arg.type
                                    Case "fast"
                                        spamRow.FileName = .Name
                                        spamRow.FileDate = .LastWriteTime
                                        spamRow.Size = .Length
                                        spamRow.HeaderSUBJECT = .Name
                                        spamRow.Exists = 1
                                    Case "normal"
                                        singleHeader = getHeader(.FullName)
                                        spamRow.FileName = .Name
                                        spamRow.FileDate = .LastWriteTime
                                        spamRow.Size = .Length
                                        spamRow.HeaderTO = singleHeader.fieldTO
                                        spamRow.HeaderFROM = singleHeader.fieldFROM
                                        spamRow.HeaderSUBJECT = singleHeader.fieldSUBJECT
                                        spamRow.SCL = singleHeader.fieldSCL
                                        spamRow.Exists = 1
                                        If ADtag = True Then
                                            ' ADAddress is 1 when the lowercased To value matches
                                            ' a directory address.
                                            spamRow.ADAddress = IsUserAD(ADList, singleHeader.fieldTO.ToLower)
                                        End If
                                End Select
                                displayDataSet.Spam.AddSpamRow(spamRow)
                            Else
                                cachedRow.BeginEdit()
                                cachedRow.Exists = 1
                                cachedRow.EndEdit()
                            End If
                        Else
                            Dim spamRow As dsDGV.SpamRow = displayDataSet.Spam.NewSpamRow
                            Select Case arg.type
                                Case "fast"
                                    spamRow.FileName = .Name
                                    spamRow.FileDate = .LastWriteTime
                                    spamRow.Size = .Length
                                    spamRow.HeaderSUBJECT = .Name
                                    spamRow.Exists = 1
                                Case "normal"
                                    singleHeader = getHeader(.FullName)
                                    spamRow.FileName = .Name
                                    spamRow.FileDate = .LastWriteTime
                                    spamRow.Size = .Length
                                    spamRow.HeaderTO = singleHeader.fieldTO
                                    spamRow.HeaderFROM = singleHeader.fieldFROM
                                    spamRow.HeaderSUBJECT = singleHeader.fieldSUBJECT
                                    spamRow.SCL = singleHeader.fieldSCL
                                    spamRow.Exists = 1
                                    If ADtag = True Then
                                        spamRow.ADAddress = IsUserAD(ADList, singleHeader.fieldTO.ToLower)
                                    End If
                            End Select
                            displayDataSet.Spam.AddSpamRow(spamRow)
                        End If
                    End With
                    ' counter runs 0 to 9. On every tenth file progress grows by 10 and is
                    ' reported. With 1005 files there are 100 reports ending at 1000, and the last
                    ' 5 files are not reported.
                    If arg.showProgress Then
                        Select Case counter
                            Case 0, 1, 2, 3, 4, 5, 6, 7, 8
                                counter = counter + 1
                            Case 9
                                progress = progress + 10
                                worker.ReportProgress(1, progress)
                                counter = 0
                        End Select
                    End If
                Next

                Dim rowIndex As Integer
                ' Rows are walked from the end because Delete on a row that was never accepted
                ' removes it from Rows at once. Counting down keeps the remaining indices valid.
                For rowIndex = .Spam.Rows.Count - 1 To 0 Step -1
                    With CType(.Spam.Rows(rowIndex), dsDGV.SpamRow)
                        If .Exists = 0 Then
                            .Delete()
                        Else
                            .BeginEdit()
                            .Exists = 0
                            .EndEdit()
                        End If
                    End With
                Next
                .Spam.EndLoadData()

                ' IgnoreSchema writes data only, so the next ReadXml relies on the typed dsDGV
                ' schema to type the columns.
                .WriteXml(cacheFilePath, XmlWriteMode.IgnoreSchema)
                Return displayDataSet
            End With
        End Using
    End Function
#End Region

#Region "Show Msg"

    ''' <summary>
    ''' Shows the raw text of one archived file in txtMessage, decoded with the same encoding choice
    ''' as getHeader. Text longer than 32767 characters is cut to that length. Any failure shows the
    ''' getString("0003") text instead.
    ''' </summary>
    Private Sub displayMessage(ByVal fileName As String)
        Try
            Dim filePath As String = localPaths.ArchiveFolderPath & "\" & fileName

            Dim emlEncoding As Text.Encoding = System.Text.Encoding.Default
            If oSettings.UseCodepage = True Then
                emlEncoding = RFC2047Decoder.getEncodingFromEmail(filePath)
            End If

            Dim res As String = ""
            Using sr As New IO.StreamReader(filePath, emlEncoding)
                If sr.BaseStream.CanRead Then
                    res = sr.ReadToEnd
                Else
                    res = getString("0003")
                End If
                If res.Length > 32767 Then
                    res = res.Substring(0, 32767)
                End If
                txtMessage.Text = res
                statusMsg("custom", fileName, "", "", "", "")
            End Using
        Catch ex As UnauthorizedAccessException
            'no more stupid popup-spam
            txtMessage.Text = getString("0003")
        Catch ex As Exception
            txtMessage.Text = getString("0003")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the status text of total versus shown rows. Show All is disabled when the grid shows
    ''' every row, and enabled when some rows are hidden. With an empty data set and an empty grid
    ''' the first branch disables it too.
    ''' </summary>
    Private Function msgCount() As String
        If Me.dsDGV.Spam.Count = dgvSpam.Rows.Count Then
            mnuShowAll.Enabled = False
            mnxShowAll.Enabled = False
        ElseIf Me.dsDGV.Spam.Count = 0 Then
        Else
            mnuShowAll.Enabled = True
            mnxShowAll.Enabled = True
        End If
        ' The singular text for one message is fixed in English. Other counts use the
        ' getString("0120") text.
        If Me.dsDGV.Spam.Count = 1 Then
            Return "1 Message (" & dgvSpam.Rows.Count.ToString & " " & getString("0049") & ")"
        Else
            Return Me.dsDGV.Spam.Count.ToString & " " & getString("0120") & " (" & dgvSpam.Rows.Count.ToString & " " & getString("0049") & ")"
        End If
    End Function

    ''' <summary>
    ''' Does nothing unless loadMsg is set, and shows no message while searching. The first selected
    ''' cell holds the file name.
    ''' </summary>
    Private Sub showCurrentMessage()
        If loadMsg Then
            If dgvSpam.SelectedRows.Count < 1 Then
                displaySync("noSelection")
            Else
                If searching = True Then
                Else
                    displaySync("hasSelection")
                    displayMessage(dgvSpam.SelectedCells.Item(0).Value.ToString)
                End If
            End If
        End If
    End Sub
#End Region

#Region "AD User Gathering"
    ''' <summary>
    ''' Searches the directory from the default root for mail-enabled users, groups and public
    ''' folders. It collects every proxy address starting with "smtp:", lowercased and without the
    ''' prefix. Because of ToLower, both "SMTP:" and "smtp:" entries match. Errors on one entry skip
    ''' that entry, and any other failure sets the caller's list to Nothing.
    ''' </summary>
    Private Sub getADList(ByRef ADList As List(Of String))
        Try
            Using rootEntry As New DirectoryEntry
                Using adSearch As New DirectorySearcher(rootEntry)
                    adSearch.SearchScope = SearchScope.Subtree
                    adSearch.Filter = "(&(&(&(mailnickname=*)(|(&(objectCategory=person)(objectClass=user)(|(homeMDB=*)(msExchHomeServerName=*)))(objectCategory=group)(objectCategory=publicFolder)))))"
                    adSearch.PropertiesToLoad.Add("cn")
                    adSearch.PropertiesToLoad.Add("proxyAddresses")
                    adSearch.PropertiesToLoad.Add("objectCategory")
                    ' With PropertyNamesOnly the results carry no values, so proxyAddresses is
                    ' read through GetDirectoryEntry for each result.
                    adSearch.PropertyNamesOnly = True
                    ' Mono's DirectorySearcher has no Sort (it throws NotImplementedException), so the
                    ' results come in the directory's order; Mono's filter parser takes no blanks between terms.
                    ' A non-zero PageSize turns on a paged search, so directories with more objects
                    ' than one server page still return every match.
                    adSearch.PageSize = 500

                    Using adResults As SearchResultCollection = adSearch.FindAll
                        Dim currEntry As SearchResult
                        Dim currAddress As String
                        For Each currEntry In adResults
                            Try
                                For Each currAddress In currEntry.GetDirectoryEntry.Properties("proxyAddresses")
                                    If currAddress.ToLower.StartsWith("smtp:") AndAlso currAddress.Length > 6 Then
                                        ADList.Add(currAddress.Substring(5).ToLower)
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                        Next
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ADList = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns 1 when the cleaned address appears in the directory list, and 0 otherwise. It also
    ''' returns 0 for a Nothing list, empty input or any error.
    ''' </summary>
    Private Function IsUserAD(ByRef ADList As List(Of String), ByVal testAddress As String) As Byte
        Try
            If ADList Is Nothing OrElse String.IsNullOrEmpty(testAddress) Then
                Return 0
            End If

            'doing one minimalistic clean-up-attempt here
            If testAddress.Contains("<") Then
                testAddress = testAddress.Substring(testAddress.IndexOf("<") + 1)
            End If
            If testAddress.Contains(">") Then
                testAddress = testAddress.Remove(testAddress.IndexOf(">"))
            End If

            If ADList.Contains(testAddress) Then
                Return 1
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
#End Region

#Region "Events"
    ''' <summary>
    ''' A right click selects the row and opens the context menu at the click point, translating
    ''' item texts from their Tag keys when disCulture is set. In fast mode a click on a row whose
    ''' SCL cell (index 6) is empty reads the header into cells 2, 3, 4 and 6. A file without X-SCL
    ''' keeps that cell empty, so its header is read again on every click.
    ''' </summary>
    Private Sub dgvSpam_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvSpam.CellMouseClick
        If e.RowIndex >= 0 Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                dgvSpam.Rows(e.RowIndex).Selected = True
                Dim rect As Rectangle = dgvSpam.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                If disCulture.Length > 0 Then
                    For Each currItem As ToolStripItem In cxmenuDGV.Items
                        If Not currItem.Tag Is Nothing AndAlso currItem.Tag.ToString.Length > 0 Then
                            'do some translation-lookups
                            currItem.Text = rm.GetString(currItem.Tag.ToString)
                        End If
                    Next
                End If
                cxmenuDGV.Show(CType(sender, Control), rect.Left + e.X, rect.Top + e.Y)
            ElseIf fastMode = True AndAlso dgvSpam.SelectedCells.Item(6).Value.ToString = "" Then
                Dim header As EMLheader = getHeader(localPaths.ArchiveFolderPath & "\" & dgvSpam.SelectedCells.Item(0).Value.ToString)
                dgvSpam.SelectedCells.Item(2).Value = header.fieldTO
                dgvSpam.SelectedCells.Item(3).Value = header.fieldFROM
                dgvSpam.SelectedCells.Item(4).Value = header.fieldSUBJECT
                dgvSpam.SelectedCells.Item(6).Value = header.fieldSCL
            ElseIf txtMessage.Text.Length = 0 Then
                'usually while loadLayout, looks better, but this is not really important
                showCurrentMessage()
            End If
        End If
    End Sub

    Private Sub dgvSpam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvSpam.KeyDown
        ' The grid's own delete is off (Mono's grid deletes even when the key is suppressed), so
        ' handleRows does the work for one row or several.
        If e.KeyValue = Keys.Delete Then
            If dgvSpam.SelectedRows.Count > 0 Then
                ' Suppressing the key press stops the grid from also handling Delete.
                e.SuppressKeyPress = True
                handleRows("delete")
                ' The selection changes after deleting, so the preview is refreshed.
                showCurrentMessage()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the file in the program at oePath with an "/eml:" argument. Errors are ignored,
    ''' including a double click on the header row, where e.RowIndex is -1.
    ''' </summary>
    Private Sub dgvSpam_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSpam.CellDoubleClick
        Try
            If oePath <> "" Then
                Dim filePath As String = localPaths.ArchiveFolderPath & "\" & dgvSpam(0, e.RowIndex).Value.ToString
                If IO.File.Exists(filePath) Then
                    Process.Start(oePath, "/eml:" & filePath)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvSpam_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvSpam.SelectionChanged
        showCurrentMessage()
    End Sub

    Private Sub dgvSpam_UserDeletedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvSpam.UserDeletedRow
        ' The status line gets a fresh count after the grid removes a row itself.
        statusMsg("custom", "", "", msgCount, "", "")
    End Sub

    ''' <summary>
    ''' The file on disk is deleted only when exactly one row is selected. With several rows
    ''' selected no file is deleted here.
    ''' </summary>
    Private Sub dgvSpam_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvSpam.UserDeletingRow
        If dgvSpam.SelectedRows.Count = 1 Then
            Dim filePath As String = localPaths.ArchiveFolderPath & "\" & e.Row.Cells.Item(0).Value.ToString
            IO.File.Delete(filePath)
        End If
    End Sub

#End Region

End Class
