Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

Public Class SearchTests
    Private Const IncrediMailKey As String = "Software\IncrediMail"

    Private Shared Function Listed(ByVal Main As Form) As String()
        Return CType(Part(Main, "ImMailFolders"), ListBox).Items.Cast(Of String)().ToArray()
    End Function

    Private Shared Sub AssertOnlyTheManualStepIsOffered(ByVal Main As Form)
        Assert.Empty(Listed(Main))
        Assert.False(Part(Main, "ExpEML").Enabled)
        Assert.True(Part(Main, "ChooseData").Enabled)
    End Sub

    ''' <summary>Registers an IncrediMail install at AppFolder with version 6.29 and identity {ID-1}.</summary>
    Private Shared Sub Register(ByVal AppFolder As String)
        Using Key As RegistryKey = Registry.CurrentUser.CreateSubKey(IncrediMailKey)
            Key.SetValue("ApplicationPath", AppFolder)
            Key.SetValue("Version", "6.29")
            Key.CreateSubKey("Identities").SetValue("", "{ID-1}")
        End Using
    End Sub

    <Fact>
    Public Sub SearchReadsTheRegistryAndListsTheMessageStore()
        Dim AppFolder As String = NewFolder()
        Dim Store As String = IO.Path.Combine(AppFolder, "Identities", "{ID-1}", "Message Store")
        IO.Directory.CreateDirectory(Store)
        IO.File.WriteAllText(IO.Path.Combine(Store, "Inbox.imm"), "")
        IO.File.WriteAllText(IO.Path.Combine(Store, "Old_Inbox.imm"), "")
        Register(AppFolder)
        Try
            Using Main As Form = SearchedMainForm()
                Assert.Equal(GetType(Microsoft.Office.Interop.Outlook.Application).Assembly.GetName().Version.ToString(), Part(Main, "OlVer").Text)
                Assert.Equal("6.29", Part(Main, "IMVer").Text)
                Assert.Equal(AppFolder, Part(Main, "DataLocation").Text)
                Assert.Equal("{ID-1}", Part(Main, "IMId").Text)
                Assert.Equal(AppFolder & "\Identities\{ID-1}\Message Store", Part(Main, "ImDatLoc").Text)
                Dim Items As String() = Listed(Main)
                Assert.Equal(2, Items.Length)
                Assert.Contains(Items, Function(Item) Item.StartsWith("Inbox  --> ") And Item.EndsWith("Inbox.imm"))
                Assert.Contains(Items, Function(Item) Item.StartsWith("Old Inbox  --> ") And Item.EndsWith("Old_Inbox.imm"))
                Assert.True(Part(Main, "ExpEML").Enabled)
            End Using
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(IncrediMailKey, False)
        End Try
    End Sub

    <Fact>
    Public Sub SearchWithoutIncrediMailOrItsMessageStoreOffersOnlyTheManualStep()
        Registry.CurrentUser.DeleteSubKeyTree(IncrediMailKey, False)
        Using Main As Form = SearchedMainForm()
            Assert.Equal("Unknown", Part(Main, "DataLocation").Text)
            Assert.Equal("Not Installed or Not Supported", Part(Main, "IMVer").Text)
            AssertOnlyTheManualStepIsOffered(Main)
        End Using
        Register(NewFolder())
        Try
            Using Main As Form = SearchedMainForm()
                AssertOnlyTheManualStepIsOffered(Main)
            End Using
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(IncrediMailKey, False)
        End Try
    End Sub

    <Fact>
    Public Sub ManuallyLocateListsTheChosenFolderOrSaysItHoldsNoMessages()
        Registry.CurrentUser.DeleteSubKeyTree(IncrediMailKey, False)
        Dim Store As String = NewFolder()
        IO.File.WriteAllText(IO.Path.Combine(Store, "Sent_Items.imm"), "")
        Using Main As Form = SearchedMainForm()
            ClickAndChoose(Main, "ChooseData", "DataBrowser", Store)
            Assert.Equal({"Sent Items  --> " & IO.Path.Combine(Store, "Sent_Items.imm")}, Listed(Main))
            Assert.Equal(Store, Part(Main, "ImDatLoc").Text)
            Assert.True(Part(Main, "ExpEML").Enabled)

            ClickAndChoose(Main, "ChooseData", "DataBrowser", NewFolder())
            Assert.Empty(Listed(Main))
            Assert.Equal("No Message Files Found in Selected Location!", Part(Main, "ImDatLoc").Text)
            Assert.False(Part(Main, "ExpEML").Enabled)
        End Using
    End Sub
End Class
