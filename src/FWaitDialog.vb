''' <summary>
''' Progress window with an Abort button, for long work that the caller drives. Its properties read
''' and write the labels and the progress bar directly, so they must be used on the UI thread.
''' ProgressValue must lie between ProgressMin and ProgressMax, or the ProgressBar throws
''' ArgumentOutOfRangeException. Abort stops nothing by itself: the click only sets a flag, which
''' the caller has to poll through IsAborting between steps while the message loop keeps running.
''' The flag is never cleared, so once Abort is clicked the instance reports aborting for good, and
''' DisableButton greys the button out.
''' </summary>
Public Class FWaitDialog
    ' 進行状況の表示（中止ボタン付き）
    Private _aborting As Boolean = False

    Public Property MainMsg As String
        Get
            Return lblMainMsg.Text
        End Get
        Set(value As String)
            lblMainMsg.Text = value
        End Set
    End Property

    Public Property SubMsg As String
        Get
            Return lblSubMsg.Text
        End Get
        Set(value As String)
            lblSubMsg.Text = value
        End Set
    End Property

    Public Property ProgressMsg As String
        Get
            Return lblProgress.Text
        End Get
        Set(value As String)
            lblProgress.Text = value
        End Set
    End Property

    Public Property ProgressMax As Integer
        Get
            Return pbProgress.Maximum
        End Get
        Set(value As Integer)
            pbProgress.Maximum = value
        End Set
    End Property

    Public Property ProgressMin As Integer
        Get
            Return pbProgress.Minimum
        End Get
        Set(value As Integer)
            pbProgress.Minimum = value
        End Set
    End Property

    Public Property ProgressStep As Integer
        Get
            Return pbProgress.Step
        End Get
        Set(value As Integer)
            pbProgress.Step = value
        End Set
    End Property

    Public Property ProgressValue As Integer
        Get
            Return pbProgress.Value
        End Get
        Set(value As Integer)
            pbProgress.Value = value
        End Set
    End Property

    ''' <summary>中止ボタンが押されたら True</summary>
    Public ReadOnly Property IsAborting As Boolean
        Get
            Return _aborting
        End Get
    End Property

    Public Sub PerformStep()
        pbProgress.PerformStep()
    End Sub

    Public Sub DisableButton()
        btnAbort.Enabled = False
    End Sub

    Private Sub btnAbort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAbort.Click
        _aborting = True
    End Sub
End Class
