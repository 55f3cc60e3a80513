' Stand-in for the Outlook program that MainForm probes for its version. Outlook's interop
' assembly and COM are not to be had here; CreateObject("Outlook.Application") finds this
' class by its ProgId. It does no mail work: it only answers the calls that MainForm makes.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Outlook

    <ProgId("Outlook.Application")> _
    Public Class Application
        Public Function GetNamespace(ByVal Type As String) As [NameSpace]
            Return New [NameSpace]
        End Function

        Public ReadOnly Property Application() As Application
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The version of this stand-in's own assembly.</summary>
        Public ReadOnly Property Version() As String
            Get
                Return GetType(Application).Assembly.GetName().Version.ToString()
            End Get
        End Property
    End Class

    Public Class [NameSpace]
        Public Sub Logon()
        End Sub
    End Class

End Namespace
