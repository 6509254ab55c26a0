' Lists the installed printers through WMI and changes which one is the Windows default.
' FP_GetListPrinters calls FP_GetWindowsPrinters to get every printer name and the current
' default, then builds a selectable list from them. FP_SetDefaultPrinter works on its own: it
' queries the printers again and invokes SetDefaultPrinter on the one whose name matches.
Option Explicit On

Imports System.Management

Module modChangeDefaultPrinter1

#Region "プログラム識別子（check2return.propsで参照)"
    Friend Const g_cnsProgID As String = "ChangeDefaultPrinter1"
    Friend Const g_cnsProgTitle As String = "通常使うプリンタの変更"
#End Region

    Friend MessageBox2 As New clsMessageBox2R

#Region "共有関数"
    'Windows の現在登録されている、すべてのプリンタを列挙する
    Friend Function FP_GetWindowsPrinters(ByRef intSelectedIndex As Integer) As String()
        Dim tblPrinters() As String
        Dim intLast As Integer

        intLast = -1
        ' ReDim to -1 gives a zero-length array, so with no printers the caller's GetUpperBound(0)
        ' is -1 and its loop runs zero times.
        ReDim tblPrinters(intLast)
        intSelectedIndex = -1
        Using objSearcher = New ManagementObjectSearcher("Select * from Win32_Printer")
            Using objPrinters = objSearcher.Get
                For Each objPrinter As ManagementObject In objPrinters
                    intLast += 1
                    ReDim Preserve tblPrinters(intLast)
                    tblPrinters(intLast) = objPrinter("Name").ToString
                    ' Bit &H4 of Attributes flags the default printer. If no printer sets it,
                    ' intSelectedIndex stays -1.
                    If (CInt(objPrinter("Attributes")) And &H4) = &H4 Then
                        intSelectedIndex = intLast
                    End If
                Next
            End Using
        End Using

        Return tblPrinters.Clone
    End Function

    'プリンタの一覧を作る
    Friend Function FP_GetListPrinters(ByRef strDefaultPrinter As String, ByRef intDefaultPrinter As Integer, _
                                       ByVal tblOmitPrinters() As String) As String()
        Dim tblSourcePrinters() As String
        Dim strPrinter As String
        Dim strListPrinters() As String
        Dim i As Integer
        Dim intLast As Integer
        Dim blnFound As Boolean

        strDefaultPrinter = String.Empty
        intDefaultPrinter = -1
        i = -1
        tblSourcePrinters = FP_GetWindowsPrinters(i)
        If i >= 0 Then strDefaultPrinter = tblSourcePrinters(i)

        blnFound = False
        intLast = -1
        ReDim strListPrinters(intLast)
        For i = 0 To tblSourcePrinters.GetUpperBound(0)
            strPrinter = tblSourcePrinters(i)
            ' A Nothing omit list keeps every printer. Otherwise only names absent from it are
            ' kept, compared exactly.
            If tblOmitPrinters Is Nothing OrElse Array.IndexOf(tblOmitPrinters, strPrinter) < 0 Then
                intLast += 1
                ReDim Preserve strListPrinters(intLast)
                strListPrinters(intLast) = strPrinter
                If strPrinter = strDefaultPrinter Then
                    intDefaultPrinter = intLast
                    blnFound = True
                End If
            End If
        Next
        'デフォルトプリンタが現在一覧には無いけど、現在設定されているデフォルトを選択させておく
        If Not blnFound AndAlso strDefaultPrinter.Length > 0 Then
            intLast += 1
            ReDim Preserve strListPrinters(intLast)
            strListPrinters(intLast) = strDefaultPrinter
            intDefaultPrinter = intLast
        End If

        Return strListPrinters.Clone
    End Function

    'デフォルトプリンタを設定
    Friend Function FP_SetDefaultPrinter(ByVal strDefaultPrinter As String, ByRef strMSG As String) As Boolean
        Dim objPrinters As ManagementObjectCollection
        Dim objPrinter As ManagementObject
        Dim blnFound As Boolean
        Dim intRes As Integer
        Dim objSearcher As ManagementObjectSearcher

        ' An empty name is treated as success without querying WMI.
        If strDefaultPrinter.Length = 0 Then Return True

        objSearcher = New ManagementObjectSearcher("Select * from Win32_Printer")
        objPrinters = objSearcher.Get
        objPrinter = Nothing
        blnFound = False

        For Each objPrinter In objPrinters
            If objPrinter("Name").ToString = strDefaultPrinter Then
                ' A returnValue of 0 means success. Any other code goes into strMSG and the
                ' function returns False.
                intRes = CInt(objPrinter.InvokeMethod("SetDefaultPrinter", Nothing, Nothing)("returnValue"))
                If intRes <> 0 Then
                    strMSG = "通常使うプリンタの変更に失敗しました。(" & intRes.ToString & ")"
                    GoTo APP_EXIT
                Else
                    blnFound = True
                End If
                ' Exit For keeps the matched object alive for disposal at APP_EXIT. Non-matching
                ' objects are disposed as the loop passes them.
                Exit For
            End If
            objPrinter.Dispose()
        Next

APP_EXIT:
        ' With no printers at all the loop leaves objPrinter Nothing.
        If objPrinter IsNot Nothing Then objPrinter.Dispose()
        objPrinters.Dispose()
        objSearcher.Dispose()
        ' When no printer name matches, this returns False and leaves strMSG unset.
        Return blnFound
    End Function

#End Region

End Module
