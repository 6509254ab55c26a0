''' <summary>
''' 画面の DPI に合わせてフォームの大きさを調整する
''' </summary>
Friend Module modFormDpiMgr1

    ''' <summary>
    ''' 横方向の拡大率（画面の DPI / 96、96 dpi で 1）
    ''' </summary>
    Friend g_sngMagnifyingPowerX As Single = 1

    '*-----------------------------------------------------------------------------------------------*
    ' Overview  : 画面の DPI が 96 以外の場合、フォームをその倍率で拡大縮小する
    '*-----------------------------------------------------------------------------------------------*
    Friend Sub GP_AdjustFormSizeByDpi(ByRef objForm As System.Windows.Forms.Form)
        Using objGraphics As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            g_sngMagnifyingPowerX = objGraphics.DpiX / 96
            If g_sngMagnifyingPowerX <> 1 Then
                objForm.Scale(New SizeF(g_sngMagnifyingPowerX, objGraphics.DpiY / 96))
            End If
        End Using
    End Sub

End Module
