' Stand-in for WMI's Win32_Printer (System.Management), working on this machine's CUPS.
' Only the members that ChangeDefaultPrinter1 calls are here. Printers are CUPS's queues, read
' through System.Drawing.Printing (Mono reads them from libcups); SetDefaultPrinter runs
' `lpoptions -d <name>`, CUPS's per-user default.
Imports System.Collections.Generic
Imports System.Drawing.Printing

''' <summary>
''' "Select * from Win32_Printer": every CUPS queue, sorted by name.
''' </summary>
Public Class ManagementObjectSearcher
    Implements IDisposable

    Public Sub New(ByVal queryString As String)
    End Sub

    Public Function [Get]() As ManagementObjectCollection
        ' Reading InstalledPrinters again also refreshes the default printer that Mono caches.
        Dim tblNames As New List(Of String)
        For Each strName As String In PrinterSettings.InstalledPrinters
            tblNames.Add(strName)
        Next
        tblNames.Sort(StringComparer.Ordinal)
        ' Mono's PrinterSettings throws when CUPS has no printer, and then there is no default.
        Dim strDefault As String = If(tblNames.Count = 0, Nothing, New PrinterSettings().PrinterName)

        Dim tblPrinters As New List(Of ManagementObject)
        For Each strName As String In tblNames
            Dim objPrinter As New ManagementObject
            objPrinter.Properties("Name") = strName
            ' Bit 0x4 (PRINTER_ATTRIBUTE_DEFAULT) marks the default printer.
            objPrinter.Properties("Attributes") = CUInt(If(strName = strDefault, &H4, 0))
            tblPrinters.Add(objPrinter)
        Next
        Return New ManagementObjectCollection(tblPrinters)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class

Public Class ManagementObjectCollection
    Inherits ObjectModel.ReadOnlyCollection(Of ManagementObject)
    Implements IDisposable

    Friend Sub New(ByVal tblPrinters As IList(Of ManagementObject))
        MyBase.New(tblPrinters)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class

Public Class ManagementBaseObject
    Implements IDisposable

    Friend ReadOnly Properties As New Dictionary(Of String, Object)

    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            Return Properties(propertyName)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class

Public Class ManagementObject
    Inherits ManagementBaseObject

    ''' <summary>
    ''' Carries out SetDefaultPrinter, the one method called: `lpoptions -d Name`, whose exit code
    ''' is the returnValue (0 is success). Its output is not shown.
    ''' </summary>
    Public Function InvokeMethod(ByVal methodName As String, ByVal inParameters As ManagementBaseObject, _
                                 ByVal options As InvokeMethodOptions) As ManagementBaseObject
        Dim objInfo As New Diagnostics.ProcessStartInfo("lpoptions", "-d """ & Me("Name").ToString & """")
        objInfo.UseShellExecute = False
        objInfo.RedirectStandardOutput = True
        objInfo.RedirectStandardError = True
        Dim objResult As New ManagementBaseObject
        Using objProcess = Diagnostics.Process.Start(objInfo)
            objProcess.StandardOutput.ReadToEnd()
            objProcess.StandardError.ReadToEnd()
            objProcess.WaitForExit()
            objResult.Properties("returnValue") = CUInt(objProcess.ExitCode)
        End Using
        ' Read the queues again, so that a new PrintDocument reports the new default.
        Dim objPrinters = PrinterSettings.InstalledPrinters
        Return objResult
    End Function

End Class

Public Class InvokeMethodOptions
End Class
