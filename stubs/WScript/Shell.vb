' Stand-in for Windows Script Host's WScript.Shell object, which CreateObject("WScript.Shell")
' finds by this class's full name. Only Popup, which frmMain.TimerClose_Tick calls.
Imports System.Windows.Forms

Namespace WScript

    Public Class Shell

        ''' <summary>
        ''' Shows text under title in a small window that closes itself after the given seconds, and
        ''' returns -1 as WSH does on a time-out.
        ''' </summary>
        Public Function Popup(ByVal text As String, ByVal seconds As Integer, ByVal title As String, ByVal type As Integer) As Integer
            Using window As New Form(), message As New Label(), timer As New Timer()
                window.Text = title
                window.FormBorderStyle = FormBorderStyle.FixedDialog
                window.StartPosition = FormStartPosition.CenterScreen
                window.ClientSize = New Drawing.Size(280, 60)
                message.Text = text
                message.Dock = DockStyle.Fill
                message.TextAlign = Drawing.ContentAlignment.MiddleCenter
                window.Controls.Add(message)
                timer.Interval = seconds * 1000
                AddHandler timer.Tick, Sub() window.Close()
                timer.Start()
                window.ShowDialog()
            End Using
            Return -1
        End Function

    End Class

End Namespace
