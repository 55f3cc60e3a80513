Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's own MainForm as a user would: the form comes from My.MyApplication,
''' buttons are clicked, and the folder dialogs that a click opens are answered with a folder
''' and OK.
''' </summary>
Module FormDriver
    Private Const Hidden As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Function StartMainForm() As Form
        Dim AppType As Type = GetType(IncredEscape.MainForm).Assembly.GetType("IncredEscape.My.MyApplication")
        Dim App As Object = Activator.CreateInstance(AppType, True)
        AppType.GetMethod("OnCreateMainForm", Hidden).Invoke(App, Nothing)
        Dim Main As Form = AppType.GetProperty("MainForm", Hidden).GetValue(App)
        Main.Show()
        Application.DoEvents()
        Return Main
    End Function

    ''' <summary>The main form, started and with Search clicked.</summary>
    Function SearchedMainForm() As Form
        Dim Main As Form = StartMainForm()
        CType(Part(Main, "SearchIM"), Button).PerformClick()
        Return Main
    End Function

    ''' <summary>A control, dialog or shape of the form, by its designer name.</summary>
    Function Part(ByVal Main As Form, ByVal Name As String) As Object
        Return Main.GetType().GetProperty(Name, Hidden).GetValue(Main)
    End Function

    ''' <summary>
    ''' Clicks the button. When the folder dialog that the click opens shows, it chooses Folder and
    ''' presses OK; on each later tick while the click runs, WhileRunning is called.
    ''' </summary>
    Sub ClickAndChoose(ByVal Main As Form, ByVal ButtonName As String, ByVal DialogName As String,
                       ByVal Folder As String, Optional ByVal WhileRunning As Action = Nothing)
        Dim Answered As Boolean = False
        Dim Ticker As New Timer With {.Interval = 20}
        AddHandler Ticker.Tick,
            Sub()
                If Answered Then
                    If WhileRunning IsNot Nothing Then WhileRunning()
                    Return
                End If
                For Each Open As Form In Application.OpenForms
                    If Open.Modal AndAlso Open.AcceptButton IsNot Nothing Then
                        Answered = True
                        Open.AcceptButton.PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        CType(Part(Main, DialogName), FolderBrowserDialog).SelectedPath = Folder
        Ticker.Start()
        CType(Part(Main, ButtonName), Button).PerformClick()
        Ticker.Dispose()
        Assert.True(Answered, "the folder dialog did not open")
    End Sub

    ''' <summary>A new empty folder under the system's temporary folder.</summary>
    Function NewFolder() As String
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "IncredEscape.Tests", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        Return Folder
    End Function
End Module
