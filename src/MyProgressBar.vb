''' <summary>
''' Moves a progress bar to its minimum or to a given value; ProgressBar.Value throws
''' ArgumentOutOfRangeException outside Minimum..Maximum, so percent must lie in that range.
''' </summary>
Module MyProgressBar

    '----------------------------------------------------------------------
    '函数名：    ProgressBarReSet
    '功能：      进度条清零
    Public Sub ProgressBarReSet(ByVal progressBar As ProgressBar)
        progressBar.Value = progressBar.Minimum
    End Sub

    '----------------------------------------------------------------------
    '函数名：    ProgressBarSet
    '功能：      设置进度(0~100)
    Public Sub ProgressBarSet(ByVal progressBar As ProgressBar, ByVal percent As Integer)
        progressBar.Value = percent
    End Sub

End Module
