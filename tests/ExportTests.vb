Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Public Class ExportTests
    ''' <summary>A Message Store folder holding the given .imm files, each made of the given lines.</summary>
    Private Shared Function NewStore(ParamArray Files As (Name As String, Lines As String())()) As String
        Dim Store As String = NewFolder()
        For Each ImmFile In Files
            File.WriteAllLines(Path.Combine(Store, ImmFile.Name), ImmFile.Lines)
        Next
        Return Store
    End Function

    Private Shared Function Message(ByVal Subject As String, ByVal Body As String) As String()
        Return {"Received: from mail.example", "Subject: " & Subject, "MIME-Version: 1.0", "", Body}
    End Function

    Private Shared Function Exported(ByVal Folder As String) As String()
        Return Directory.GetFiles(Folder).Select(Function(Name) Path.GetFileName(Name)).OrderBy(Function(Name) Name, StringComparer.Ordinal).ToArray()
    End Function

    Private Shared Function OpenOn(ByVal Store As String) As Form
        Dim Main As Form = SearchedMainForm()
        ClickAndChoose(Main, "ChooseData", "DataBrowser", Store)
        Return Main
    End Function

    <Fact>
    Public Sub ExportWritesOneFolderPerFileAndOneEmlPerMessage()
        Dim Inbox As String() = Message("Hello: world?", "first body").
            Concat(Message("Hello: world?", "second body")).
            Concat({"MIME-Version: 1.0", "Subject: ", "", "third body"}).
            Concat(Message("a\b/c*d<e>f|g""h", "fourth body")).ToArray()
        Dim Store As String = NewStore(("Inbox.imm", Inbox), ("Old_Inbox.imm", Message("Archived note", "old body")))
        Dim Out As String = NewFolder()
        Using Main As Form = OpenOn(Store)
            ClickAndChoose(Main, "ExpEML", "FolderBrowser", Out)
        End Using
        Assert.Equal({"Inbox", "Old Inbox"}, Directory.GetDirectories(Out).Select(Function(Name) Path.GetFileName(Name)).OrderBy(Function(Name) Name))
        Assert.Equal({"Hello world 1.eml", "Hello world.eml", "No Subject.eml", "abcdefgh.eml"}, Exported(Path.Combine(Out, "Inbox")))
        Dim First As String = File.ReadAllText(Path.Combine(Out, "Inbox", "Hello world.eml"))
        Assert.Contains("Subject: Hello: world?", First)
        Assert.Contains("MIME-Version: 1.0" & vbCrLf & vbCrLf & "first body", First)
        Assert.DoesNotContain("second body", First)
        Assert.Equal({"Archived note.eml"}, Exported(Path.Combine(Out, "Old Inbox")))
        Dim Archived As String = File.ReadAllText(Path.Combine(Out, "Old Inbox", "Archived note.eml"))
        Assert.DoesNotContain("fourth body", Archived)
    End Sub

    <Fact>
    Public Sub ExportWritesIntoTheRetryFolderWhenTheNameIsTaken()
        Dim Store As String = NewStore(("Inbox.imm", Message("Hi", "body")))
        Dim Out As String = NewFolder()
        File.WriteAllText(Path.Combine(Out, "Inbox"), "in the way")
        Using Main As Form = OpenOn(Store)
            ClickAndChoose(Main, "ExpEML", "FolderBrowser", Out)
        End Using
        Assert.Equal({"Hi.eml"}, Exported(Path.Combine(Out, "Inbo1")))
    End Sub

    <Fact>
    Public Sub CancelStopsTheExportAndLeavesTheFormReadyForAnother()
        Const Count As Integer = 300
        Dim Lines As New List(Of String)
        For i As Integer = 1 To Count
            Lines.AddRange(Message("Message " & i, "body " & i))
        Next
        Dim Store As String = NewStore(("Big.imm", Lines.ToArray()))
        Dim Stopped As String = NewFolder()
        Dim Finished As String = NewFolder()
        Using Main As Form = OpenOn(Store)
            Dim CancelButton As Button = Part(Main, "CancelExpEML")
            ClickAndChoose(Main, "ExpEML", "FolderBrowser", Stopped,
                           Sub()
                               If CancelButton.Visible Then CancelButton.PerformClick()
                           End Sub)
            Assert.InRange(Exported(Path.Combine(Stopped, "Big")).Length, 0, Count - 1)
            Assert.True(Part(Main, "ExpEML").Visible)
            Assert.True(Part(Main, "ExpEML").Enabled)
            Assert.False(CancelButton.Visible)

            ClickAndChoose(Main, "ExpEML", "FolderBrowser", Finished)
            Assert.Equal(Count, Exported(Path.Combine(Finished, "Big")).Length)
        End Using
    End Sub
End Class
