Imports System.IO

''' <summary>
''' Holds shared state: setUIChanges must run before getString, because rm stays Nothing until then.
''' </summary>
Module mdlGlobalization
    Public rm As System.Resources.ResourceManager
    Public disCulture As String = String.Empty
    Public resCultures As New List(Of String)
    Public resPath As String = String.Empty

    ''' <summary>
    ''' Picks the display culture from the language files and creates the English file when no
    ''' language file exists. Returns True on failure.
    ''' </summary>
    Public Function initCulture() As Boolean
        Try
            disCulture = "en-US"
            ' On first run, any .resources files in the application folder are moved into the new
            ' language folder.
            If Directory.Exists(resPath) = False Then
                IO.Directory.CreateDirectory(resPath)
                Dim rootDir As New IO.DirectoryInfo(appPath)
                For Each file As FileInfo In rootDir.GetFiles("*.resources", SearchOption.TopDirectoryOnly)
                    file.MoveTo(resPath + "\" + file.Name)
                Next
                ' When nothing was moved, the embedded English set is written out and the method
                ' returns early, so resCultures holds only en-US.
                If IO.Directory.GetFiles(resPath).Length < 1 Then
                    Call resetLanguage()
                    oSettings.DisplayCulture = disCulture
                    resCultures.Add(disCulture)
                    Return False
                End If
            Else
                ' When the folder already exists, files in the application folder overwrite those
                ' in the folder. A file that fails to copy or delete stays where it is without an
                ' error.
                Dim rootDir As New IO.DirectoryInfo(appPath)
                For Each file As FileInfo In rootDir.GetFiles("*.resources", SearchOption.TopDirectoryOnly)
                    Try
                        file.CopyTo(resPath + "\" + file.Name, True)
                        file.Delete()
                    Catch ex As Exception
                    End Try
                Next
            End If

            Dim resDir As New IO.DirectoryInfo(resPath)

            Dim fi() As IO.FileInfo

            fi = resDir.GetFiles("*.resources", SearchOption.TopDirectoryOnly)
            Dim fiRes As FileInfo
            For Each fiRes In fi
                ' Only files named "resource.<culture>.resources" count, and the second
                ' dot-separated part is the culture, so "resource.de-DE.resources" adds "de-DE".
                If fiRes.Name.StartsWith("resource.", StringComparison.InvariantCultureIgnoreCase) = True Then
                    Dim nameParts() As String = fiRes.Name.Split("."c)
                    resCultures.Add(nameParts(1))
                End If
            Next

            ' The saved culture is kept only if a file exists for it. Otherwise en-US is used and
            ' saved, and its file is recreated if it is missing.
            If resCultures.Contains(oSettings.DisplayCulture) = True Then
                disCulture = oSettings.DisplayCulture
            Else
                If resCultures.Contains("en-US") Then
                    disCulture = "en-US"
                    oSettings.DisplayCulture = disCulture
                Else
                    Call resetLanguage()
                    oSettings.DisplayCulture = disCulture
                    resCultures.Add(disCulture)
                End If
            End If
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown. disCulture stays "en-US" from the
            ' first step.
#If SERVICE Then
            postEvent("initCulture() Error", ex.ToString, "error")
#Else
            MsgBox(ex.ToString)
#End If
            Return True
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Culture and resource manager without a form (the Service), for every thread it starts.
    ''' </summary>
    Public Sub setLangSupport()
        Call SetCulture(disCulture)
        System.Globalization.CultureInfo.DefaultThreadCurrentUICulture = System.Threading.Thread.CurrentThread.CurrentUICulture
        Call SetResource(resPath)
    End Sub

    Public Sub setUIChanges(ByRef frm As Form)
        ' The UI culture must be set first, because the resource manager looks strings up using
        ' the current thread's UI culture.
        Call SetCulture(disCulture)
        Call SetResource(resPath)
        Call setConrolText(frm)
    End Sub

    Public Function getString(ByVal sKey As String) As String
        Dim returnString As String = String.Empty
        Try
            ' An empty key returns an empty string. Any exception returns whatever was read so
            ' far.
            If sKey.Length > 0 Then
                returnString = rm.GetString(sKey)
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return returnString
        End Try
        Return returnString
    End Function

    Private Sub SetCulture(ByVal cult As String)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(cult)
    End Sub

    Private Sub SetResource(ByVal langPath As String)
        ' Base name "resource" matches files named "resource.<culture>.resources" in langPath.
        rm = System.Resources.ResourceManager.CreateFileBasedResourceManager("resource", langPath, Nothing)
    End Sub

    ''' <summary>
    ''' Each Tag holds a resource key, and controls without a Tag keep their text. Menu strips are
    ''' walked at every depth, tool strips only one drop-down level deep, and other controls
    ''' recursively.
    ''' </summary>
    Private Sub setConrolText(ByVal ctrlContainer As Control)
        For Each ctr As Control In ctrlContainer.Controls
            If TypeOf ctr Is MenuStrip Then
                Dim menus As New List(Of ToolStripItem)
                For Each menu As ToolStripItem In DirectCast(ctr, MenuStrip).Items
                    Call GetMenus(menu, menus)
                Next
                For Each item As ToolStripItem In menus
                    If item.Tag IsNot Nothing AndAlso item.Tag.ToString.Length > 0 Then
                        item.Text = rm.GetString(item.Tag.ToString)
                    End If
                Next
            ElseIf TypeOf ctr Is ToolStrip Then
                For Each item As ToolStripItem In DirectCast(ctr, ToolStrip).Items
                    If item.Tag IsNot Nothing AndAlso item.Tag.ToString.Length > 0 Then
                        item.Text = rm.GetString(item.Tag.ToString)
                    End If
                    If TypeOf item Is ToolStripDropDownButton Then
                        For Each submenu As ToolStripMenuItem In DirectCast(item, ToolStripDropDownButton).DropDownItems
                            If submenu.Tag IsNot Nothing AndAlso submenu.Tag.ToString.Length > 0 Then
                                submenu.Text = rm.GetString(submenu.Tag.ToString)
                            End If
                        Next
                    End If
                Next
            Else
                If ctr.Tag IsNot Nothing AndAlso ctr.Tag.ToString.Length > 0 Then
                    ctr.Text = rm.GetString(ctr.Tag.ToString)
                End If
                If ctr.HasChildren Then
                    setConrolText(ctr)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Collects the items depth-first with each parent before its children. It only descends into
    ''' ToolStripMenuItem entries.
    ''' </summary>
    Private Sub GetMenus(ByVal Current As ToolStripItem, ByRef menus As List(Of ToolStripItem))
        ' Add the item reference to an output list
        menus.Add(Current)
        If TypeOf Current Is ToolStripMenuItem Then
            For Each subMenu As ToolStripItem In DirectCast(Current, ToolStripMenuItem).DropDownItems
                Call GetMenus(subMenu, menus)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copies the embedded English resource to "resource.en-US.resources". Nothing is written when
    ''' the assembly lacks that resource.
    ''' </summary>
    Private Sub resetLanguage()
        Dim szResource_Name As String = "SmartIMFManager.default.en-US"
        Dim szTarget_File_Name As String = resPath + "\resource.en-US.resources"
        ' 4096-byte copy buffer.
        Dim iChunkSize As Integer = 1024 * 4

        Dim s As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(szResource_Name)
        If (Not (s) Is Nothing) Then
            Dim fs As System.IO.FileStream = System.IO.File.OpenWrite(szTarget_File_Name)
            Dim bBuffer(iChunkSize - 1) As Byte
            Dim iRcv As Integer = s.Read(bBuffer, 0, iChunkSize)
            While iRcv > 0
                fs.Write(bBuffer, 0, iRcv)
                iRcv = s.Read(bBuffer, 0, iChunkSize)
            End While
            s.Close()
            fs.Close()
        End If
    End Sub

End Module
