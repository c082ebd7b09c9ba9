Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the main form as the program does (its default instance, shown so that Load and Shown
''' run), pumps its messages, and closes every message box it shows, keeping the titles of those shown after the start.
''' </summary>
Public Class FormDriver
    Implements IDisposable

    Protected ReadOnly Titles As New List(Of String)
    Private WithEvents closer As New Windows.Forms.Timer With {.Interval = 50, .Enabled = True}

    Protected Function StartForm(Optional ByVal clearSettings As Boolean = True) As frmMain
        If clearSettings Then
            Registry.CurrentUser.DeleteSubKeyTree("Software\LP", False)
        End If
        Thread.CurrentThread.CurrentUICulture = New CultureInfo("en-US")
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Global.com.solnonor.ecedsm.My.MyProject.Forms.frmMain = Nothing
        Global.com.solnonor.ecedsm.My.MyProject.Forms.frmMain.Show()
        Pump(300)
        Titles.Clear()
        Return Global.com.solnonor.ecedsm.My.MyProject.Forms.frmMain
    End Function

    Protected Shared Sub Pump(ByVal milliseconds As Integer)
        PumpUntil(Function() False, milliseconds)
    End Sub

    Protected Shared Function PumpUntil(ByVal condition As Func(Of Boolean), ByVal milliseconds As Integer) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While Not condition() AndAlso watch.ElapsedMilliseconds < milliseconds
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return condition()
    End Function

    ''' <summary>
    ''' Raises a control's event the way WinForms does, through its protected On... method.
    ''' </summary>
    Protected Shared Sub Raise(ByVal target As Object, ByVal onMethod As String, ByVal e As EventArgs)
        target.GetType().GetMethod(onMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    Protected Shared Function Setting(ByVal name As String) As Object
        Return Registry.CurrentUser.OpenSubKey("Software\LP\ECEDSM").GetValue(name)
    End Function

    Private Sub closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles closer.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If box.GetType().Name = "MessageBoxForm" Then
                Titles.Add(box.Text)
                box.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        Global.com.solnonor.ecedsm.My.MyProject.Forms.frmMain = Nothing
    End Sub
End Class
