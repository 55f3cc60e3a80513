' Drives a step-by-step form that moves a mail client's per-folder message files into .eml files
' on disk. The search step probes Outlook through COM for its version, reads the client's registry
' settings and scans the message store folder; alternatively the user picks that folder by hand.
' Both paths fill ContainerList through CheckDataFolder, and the export step must come after one
' of them because it walks that list. During export, each store file is split into separate
' messages, and each message is written to a subfolder named after its container. The export polls
' PleaseCancelEXPtoEML, which the cancel button sets while DoEvents keeps the form responsive.
Imports Outlook = Microsoft.Office.Interop.Outlook
Public Class MainForm
    ''' <summary>
    ''' One entry per message-store file found by CheckDataFolder; only FolderName and FolderPath
    ''' are read by the export.
    ''' </summary>
    Structure Containers
        Dim FolderName As String
        Dim FolderPath As String
        Dim FolderBase As String
        Dim ContainerID As String
        Dim ParentID As String
    End Structure
    ''' <summary>
    ''' Stays Nothing until CheckDataFolder runs. The search step checks this to decide whether the
    ''' export button can be offered.
    ''' </summary>
    Public ContainerList() As Containers
    ''' <summary>
    ''' Set by CancelExpEML_Click. The export loop reads it after every line it processes, and
    ''' ExpEML_Click resets it to False when it finishes.
    ''' </summary>
    Public PleaseCancelEXPtoEML As Boolean = False
    Public OutlookVer As String

    Private Sub SearchIM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchIM.Click
        Dim IMFilesPath, IMIdentity, IMVersion, IMMsgStorePath As String
        Dim OlObj As Outlook.Application
        Dim OutlookNameSpace As Outlook.NameSpace

        Try
            ' Access COM objects for Outlook to query version & mapping data
            ' The object is created late-bound from its ProgId. Any failure here, including an
            ' unregistered class, lands in the Catch below and only changes the version label.
            OlObj = CreateObject("Outlook.Application")
            OutlookNameSpace = OlObj.GetNamespace("MAPI")
            OutlookNameSpace.Logon()
            OutlookVer = OlObj.Application.Version
            OlVer.Text = OutlookVer
        Catch ex As Exception
            OlVer.Text = "Not Installed or Not Supported"
        End Try

        'Locate and extract Incredimail version & probe registry for IM info
        IMFilesPath = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\IncrediMail", "ApplicationPath", Nothing)
        If IMFilesPath IsNot Nothing Then
            DataLocation.Text = IMFilesPath
        Else
            DataLocation.Text = "Unknown"
        End If
        IMVersion = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\IncrediMail", "Version", Nothing)
        If IMVersion IsNot Nothing Then
            IMVer.Text = IMVersion
        Else
            IMVer.Text = "Not Installed or Not Supported"
        End If
        ' Passing Nothing as the value name reads the key's default value. That value is used
        ' below as the name of the identity subfolder.
        IMIdentity = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\IncrediMail\Identities", Nothing, Nothing)
        If IMIdentity IsNot Nothing Then
            IMId.Text = IMIdentity
        End If

        If IMFilesPath IsNot Nothing And IMIdentity IsNot Nothing Then
            ' For example, application path C:\App and identity X give C:\App\Identities\X\Message
            ' Store.
            IMMsgStorePath = IMFilesPath & "\Identities\" & IMIdentity & "\Message Store"
            ImDatLoc.Text = IMMsgStorePath
            ImMailFolders.Items.Clear()
            If System.IO.Directory.Exists(IMMsgStorePath) Then CheckDataFolder(IMMsgStorePath)
        End If
        'release the handles on the interop objects
        OutlookNameSpace = Nothing
        OlObj = Nothing
        ChooseData.Enabled = True
        ' ContainerList is assigned only by CheckDataFolder, so the export controls appear only
        ' once a store folder has been scanned.
        If ContainerList IsNot Nothing Then
            ExpEML.Enabled = True
            BgExpEML.Visible = True
            BgOp2.Visible = True
        Else
            BgStep2.Visible = True
            BgOp2.Visible = False
        End If
    End Sub

    Private Sub ExpEML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpEML.Click

        'Disable SearchIM & ExpEML buttons
        SearchIM.Enabled = False
        ExpEML.Enabled = False
        ' Lets the disabled buttons repaint before the modal folder dialog opens.
        System.Windows.Forms.Application.DoEvents()

        Dim TmpStr, TmpName, TmpHeader, TmpSubhead, SafeSubhead As String
        TmpStr = ""
        TmpHeader = ""
        TmpSubhead = ""
        SafeSubhead = ""
        Dim FoundSubject As Boolean = False

        FolderBrowser.Description = "Select a folder to store the exported messages." _
            & vbCrLf & "Exported messages will be stored in folders inside the selected folder."
        If FolderBrowser.ShowDialog() = DialogResult.OK Then
            ExpEML.Visible = False
            CancelExpEML.Enabled = True
            CancelExpEML.Visible = True

            For Each Container As Containers In ContainerList
                TmpName = FolderBrowser.SelectedPath & "\" & Container.FolderName
                Dim FolderCreated As Boolean = False
                Dim NameMod As Integer = 0
                ' Makes up to nine attempts. After each failure, the last character of the path is
                ' replaced with the attempt number, so C:\Out\Inbox becomes C:\Out\Inbo1, then
                ' C:\Out\Inbo2. An existing folder counts as success.
                While FolderCreated = False And NameMod < 9
                    FolderCreated = CreateOutputFolder(TmpName)
                    If FolderCreated = False Then
                        NameMod += 1
                        TmpName = TmpName.Substring(0, TmpName.Length - 1) & CStr(NameMod)
                    End If
                End While

                ' Every line of the store file is read in a single pass, and the file can hold
                ' many messages. FoundSubject tracks whether the current message's subject has
                ' been seen, and TmpHeader accumulates that message's full text, not only its
                ' header.
                If Container.FolderPath <> "" Then
                    FoundSubject = False
                    TmpHeader = ""
                    Dim MsgFile As System.IO.StreamReader
                    MsgFile = My.Computer.FileSystem.OpenTextFileReader(Container.FolderPath)
                    While MsgFile.EndOfStream = False
                        Dim LineBuf As String = MsgFile.ReadLine
                        If FoundSubject = False Then
                            TmpHeader = TmpHeader & LineBuf & vbCrLf
                            ' The index plus 9 skips the nine characters of "Subject: ". The
                            ' remainder of the line becomes the file name for the message, once
                            ' characters that Windows forbids in file names are removed. For
                            ' example, "Re: Hi?" becomes "Re Hi".
                            Dim idx As Integer = LineBuf.IndexOf("Subject: ")
                            If idx <> -1 Then
                                FoundSubject = True
                                TmpSubhead = LineBuf.Substring(idx + 9)
                                System.Diagnostics.Debug.Print(TmpSubhead)
                                SafeSubhead = TmpSubhead.Replace(":", "")
                                SafeSubhead = SafeSubhead.Replace("\", "")
                                SafeSubhead = SafeSubhead.Replace("/", "")
                                SafeSubhead = SafeSubhead.Replace("*", "")
                                SafeSubhead = SafeSubhead.Replace("?", "")
                                SafeSubhead = SafeSubhead.Replace("<", "")
                                SafeSubhead = SafeSubhead.Replace(">", "")
                                SafeSubhead = SafeSubhead.Replace("|", "")
                                SafeSubhead = SafeSubhead.Replace("""", "")
                            End If
                        Else
                            ' Once the subject is known and the header has ended at its blank line,
                            ' a line containing "Received: from " or "MIME-Version: 1.0" marks the
                            ' start of the next message. Text before the marker on that line ends
                            ' the previous message.
                            Dim MarkerIdx As Integer = LineBuf.IndexOf("Received: from ")
                            If MarkerIdx = -1 Then
                                MarkerIdx = LineBuf.IndexOf("MIME-Version: 1.0")
                            End If
                            ' The blank-line test searches everything accumulated so far. A marker
                            ' that appears before any blank line stays part of the current
                            ' message.
                            If MarkerIdx <> -1 And TmpHeader.Contains(vbCrLf & vbCrLf) Then
                                'flush last message
                                FoundSubject = False
                                ' For example, the line "xyzReceived: from host" gives MarkerIdx
                                ' 3. "xyz" is appended to the message being flushed, and the new
                                ' buffer starts with "Received: from host".
                                If MarkerIdx > 0 Then
                                    TmpHeader = TmpHeader & LineBuf.Substring(0, MarkerIdx) & vbCrLf
                                End If
                                TmpStr = LineBuf.Substring(MarkerIdx) & vbCrLf
                                ' Writes the finished message under its subject. The buffer then
                                ' restarts with the marker line, and FoundSubject is False, so the
                                ' next "Subject: " line names the new message.
                                WriteMessage(TmpName, SafeSubhead, TmpHeader)
                                TmpHeader = TmpStr
                            Else
                                TmpHeader = TmpHeader & LineBuf & vbCrLf
                            End If
                        End If
                        ' Processing pending events here is what lets a Cancel click run and set
                        ' the flag mid-file. Exit For leaves both loops, so any remaining
                        ' containers are skipped.
                        System.Windows.Forms.Application.DoEvents()
                        If PleaseCancelEXPtoEML Then
                            MsgFile.Close()
                            Exit For
                        End If
                    End While
                    MsgFile.Close()
                    ' Writes the final message in the file, which has no following marker to flush
                    ' it.
                    If FoundSubject = True And TmpHeader.Length > 0 Then
                        WriteMessage(TmpName, SafeSubhead, TmpHeader)
                    End If
                End If
            Next
        End If
        SearchIM.Enabled = True
        ExpEML.Enabled = True
        ExpEML.Visible = True
        BgExpEML.Visible = True
        CancelExpEML.Enabled = False
        CancelExpEML.Visible = False
        PleaseCancelEXPtoEML = False

    End Sub

    Private Sub CancelExpEML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelExpEML.Click
        PleaseCancelEXPtoEML = True
    End Sub

    ''' <summary>
    ''' Returns an empty string on success, or an error description on failure; ExpEML_Click
    ''' discards this result. Because MsgName is ByRef, replacing an empty subject with "No Subject"
    ''' also changes the caller's variable.
    ''' </summary>
    Function WriteMessage(ByRef Path As String, ByRef MsgName As String, ByRef MsgContent As String) As String
        Dim UniqueName, TmpMsg As String
        TmpMsg = ""
        If MsgName = "" Then MsgName = "No Subject"
        ' GetUniqueName appends a counter when the name is taken, so messages with the same
        ' subject do not overwrite one another.
        UniqueName = GetUniqueName(Path, MsgName & ".eml")
        Try
            ' False means replace rather than append. Since the name was just checked as unused,
            ' this normally creates a new file.
            My.Computer.FileSystem.WriteAllText(Path & "\" & UniqueName, MsgContent, False)
        Catch ex As Exception
            TmpMsg = "Error Exporting: " & Path & "\" & UniqueName & _
                             "Reason: " & ex.ToString & vbCrLf
            Return TmpMsg
        End Try
        Return TmpMsg

    End Function

    ''' <summary>
    ''' Lists only the .imm files directly inside StoreFolder and rebuilds ContainerList from them,
    ''' adding each to the on-screen list.
    ''' </summary>
    Sub CheckDataFolder(ByRef StoreFolder As String)
        Dim ImMessageFiles() As String = System.IO.Directory.GetFiles(StoreFolder, "*.imm", System.IO.SearchOption.TopDirectoryOnly)
        ReDim ContainerList(ImMessageFiles.Length)
        Dim i As Integer
        For Each imm As String In ImMessageFiles
            ContainerList(i).FolderPath = imm
            ' For C:\Store\Sent_Items.imm, this takes Sent_Items.imm, drops the four-character
            ' extension, and turns underscores into spaces, giving "Sent Items"; FolderBase is
            ' C:\Store.
            Dim FolderTmp As String = imm.Substring(imm.LastIndexOf(System.IO.Path.DirectorySeparatorChar) + 1)
            FolderTmp = FolderTmp.Remove(FolderTmp.Length - 4)
            ContainerList(i).FolderName = FolderTmp.Replace("_", " ")
            ContainerList(i).FolderBase = imm.Substring(0, imm.LastIndexOf(System.IO.Path.DirectorySeparatorChar))
            ImMailFolders.Items.Add(ContainerList(i).FolderName & "  --> " & imm)
            i += 1
        Next
    End Sub

    ''' <summary>
    ''' Returns True when the folder already exists or is created, and returns False only when
    ''' CreateDirectory throws.
    ''' </summary>
    Function CreateOutputFolder(ByVal FolderName As String) As Boolean
        If Not System.IO.Directory.Exists(FolderName) Then
            Try
                System.IO.Directory.CreateDirectory(FolderName)
            Catch ex As Exception
                Return False
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' DesiredName is ByRef, so the caller's variable ends up with the chosen name. With Hello.eml
    ''' and Hello 1.eml already present, the loop settles on Hello 2.eml.
    ''' </summary>
    Function GetUniqueName(ByRef Path As String, ByRef DesiredName As String) As String
        Dim FileStem, FilePostfix As String
        Dim PostIdx As Integer = DesiredName.LastIndexOf(".")
        ' A dot at index 0 or 1 is not treated as an extension separator. In that case the counter
        ' goes at the end of the whole name.
        If PostIdx > 1 Then
            FileStem = DesiredName.Remove(PostIdx)
            FilePostfix = DesiredName.Substring(PostIdx)
        Else
            FileStem = DesiredName
            FilePostfix = ""
        End If
        Dim i As Integer = 1
        ' Also checks for a directory, because a folder with the same name would block writing the
        ' file.
        While System.IO.File.Exists(Path & "\" & DesiredName) Or System.IO.Directory.Exists(Path & "\" & DesiredName)
            DesiredName = FileStem & " " & CStr(i) & FilePostfix
            i += 1
        End While
        Return DesiredName
    End Function

    Private Sub ChooseData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChooseData.Click
        DataBrowser.Description = "Locate and select the IncrediMail Message Store folder that contains the imn files that you want to export."
        If DataBrowser.ShowDialog() = DialogResult.OK Then
            ImMailFolders.Items.Clear()
            ' The count of items added decides whether export is offered, rather than whether
            ' ContainerList is set.
            CheckDataFolder(DataBrowser.SelectedPath)
            If ImMailFolders.Items.Count > 0 Then
                ExpEML.Enabled = True
                BgExpEML.Visible = True
                ImDatLoc.Text = DataBrowser.SelectedPath
            Else
                ExpEML.Enabled = False
                BgExpEML.Visible = False
                ImDatLoc.Text = "No Message Files Found in Selected Location!"
            End If
        End If
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Each Bg*_Paint handler moves its panel so it hangs just below its button and is 3 pixels
    ''' narrower. It then draws a step label on the form surface at an offset inside the panel. For
    ''' a button at (20,100) with height 40, the panel moves to (21,130) and the text goes at
    ''' (36,142).
    ''' </summary>
    Private Sub BgStep1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = Me.CreateGraphics
        Dim tmpPt As New Point
        tmpPt = SearchIM.Location
        tmpPt.X = tmpPt.X + 1
        tmpPt.Y = tmpPt.Y + SearchIM.Size.Height - 10
        ' sender is typed Object, so Location and Size are set late-bound on whatever control
        ' raised the event.
        sender.Location = tmpPt
        tmpPt = SearchIM.Size
        tmpPt.Y = sender.size.height
        tmpPt.X = tmpPt.X - 3
        sender.Size = tmpPt
        tmpPt = sender.Location
        tmpPt.Y = tmpPt.Y + 12
        tmpPt.X = tmpPt.X + 15
        Using LabelFont As New Font("Verdana", 8, FontStyle.Regular)
            g.DrawString("Step 1", LabelFont, Brushes.Black, tmpPt)
        End Using
        g.Dispose()
    End Sub

    Private Sub BgStep2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles BgStep2.Paint
        Dim g As Graphics = Me.CreateGraphics
        Dim tmpPt As New Point
        tmpPt = ChooseData.Location
        tmpPt.X = tmpPt.X + 1
        tmpPt.Y = tmpPt.Y + ChooseData.Size.Height - 10
        sender.Location = tmpPt
        tmpPt = ChooseData.Size
        tmpPt.Y = sender.size.height
        tmpPt.X = tmpPt.X - 3
        sender.Size = tmpPt
        tmpPt = sender.Location
        tmpPt.Y = tmpPt.Y + 12
        tmpPt.X = tmpPt.X + 15
        Using LabelFont As New Font("Verdana", 8, FontStyle.Regular)
            g.DrawString("Step 2", LabelFont, Brushes.Black, tmpPt)
        End Using
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Uses the same anchor button as BgStep2, so both panels sit in the same place; SearchIM_Click
    ''' shows one or the other.
    ''' </summary>
    Private Sub BgOp2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles BgOp2.Paint
        Dim g As Graphics = Me.CreateGraphics
        Dim tmpPt As New Point
        tmpPt = ChooseData.Location
        tmpPt.X = tmpPt.X + 1
        tmpPt.Y = tmpPt.Y + ChooseData.Size.Height - 10
        ' Sets Location only when it differs, which avoids reassigning the same position on every
        ' repaint.
        If CType(sender.location, Point) <> tmpPt Then
            sender.Location = tmpPt
        End If
        tmpPt = ChooseData.Size
        tmpPt.Y = sender.size.height
        tmpPt.X = tmpPt.X - 3
        sender.Size = tmpPt
        tmpPt = sender.Location
        tmpPt.Y = tmpPt.Y + 12
        tmpPt.X = tmpPt.X + 9
        Using LabelFont As New Font("Verdana", 8, FontStyle.Regular)
            g.DrawString("Optional", LabelFont, Brushes.Black, tmpPt)
        End Using
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Anchors under the export button with a wider text inset (17) so "Finish" sits near the
    ''' middle.
    ''' </summary>
    Private Sub BgExpEML_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles BgExpEML.Paint
        Dim g As Graphics = Me.CreateGraphics
        Dim tmpPt As New Point
        tmpPt = ExpEML.Location
        tmpPt.X = tmpPt.X + 1
        tmpPt.Y = tmpPt.Y + ExpEML.Size.Height - 10
        sender.Location = tmpPt
        tmpPt = ExpEML.Size
        tmpPt.Y = sender.size.height
        tmpPt.X = tmpPt.X - 3
        sender.Size = tmpPt
        tmpPt = sender.Location
        tmpPt.Y = tmpPt.Y + 12
        tmpPt.X = tmpPt.X + 17
        Using LabelFont As New Font("Verdana", 8, FontStyle.Regular)
            g.DrawString("Finish", LabelFont, Brushes.Black, tmpPt)
        End Using
        g.Dispose()
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub WebPage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles WebPage.LinkClicked
        ' Process.Start with a URL hands it to the shell, which opens it in the default browser.
        System.Diagnostics.Process.Start("http://www.sampletools.example/software/")
    End Sub

    Private Sub MainForm_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

    End Sub

    Private Sub BgStep1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

End Class

'Traditional mail clients parse message data and sort the messages into folders when the stored data is first accessed.  The pre-sorted mail format stores messages in separate files and assigns a different extension based on which folder or "filter" the message falls under.  We call this kind of mail storage "container" storage because files that belong together are stored in subfolders below their container.
