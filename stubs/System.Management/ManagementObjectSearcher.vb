' Stand-in for the part of WMI (System.Management) that frmMain.getComPorts uses: Mono's own
' ManagementObjectSearcher.Get throws NotImplementedException. Its one query, for Win32_PnPEntity,
' yields one device per serial port of this machine, named as Windows names them:
' "USB Serial Port (/dev/ttyUSB0)" for a USB port, "Communications Port (/dev/ttyS0)" for another.
Imports System.Collections.Generic
Imports System.IO.Ports

Namespace System.Management

    Public Class ManagementObjectSearcher
        Public Sub New(ByVal queryString As String)
        End Sub

        Public Function [Get]() As List(Of ManagementObject)
            Dim devices As New List(Of ManagementObject)
            For Each portName As String In SerialPort.GetPortNames()
                If portName.Contains("USB") Then
                    devices.Add(New ManagementObject("USB Serial Port (" & portName & ")"))
                Else
                    devices.Add(New ManagementObject("Communications Port (" & portName & ")"))
                End If
            Next
            Return devices
        End Function
    End Class

    Public Class ManagementObject
        Private ReadOnly name As String

        Public Sub New(ByVal name As String)
            Me.name = name
        End Sub

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                If propertyName = "Name" Then Return name
                Throw New ManagementException("Not found")
            End Get
        End Property
    End Class

    Public Class ManagementException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
