' Runs an external disk manager tool that grows a chosen virtual disk file to a size in GB, and
' shows its progress. The user picks the file by dialog or drag-and-drop and types a size, which
' enables the change button. The change button starts a ProcessCaller whose output lines update
' the status label and progress bar. Completion, cancellation, the Cancel button and closing the
' form all act on that one stored process.
Imports System.ComponentModel
Imports Proc

Public Class MainForm

	Private diskProcess As Proc.ProcessCaller

	Public Sub New()
		' The Me.InitializeComponent call is required for Windows Forms designer support.
		Me.InitializeComponent()
		AddHandler Me.Closing, AddressOf Me_OnClosing

	End Sub

	Sub BtnSelectDestClick(sender As Object, e As EventArgs) Handles btnSelectDest.Click
		openFileDialog1.ShowDialog()
		lblDest.Text = openFileDialog1.FileName
		showChangeSizeButton()
	End Sub

	Sub showChangeSizeButton()
		If txtNewSize.Text <> "" And openFileDialog1.FileName <> "" Then btnChangeSize.Enabled = True

	End Sub

	Sub BtnCancelClick(sender As Object, e As EventArgs) Handles btnCancel.Click
		If (Not diskProcess Is Nothing) Then diskProcess.Cancel()

	End Sub

	Private Sub writeStreamInfo(sender As Object, e As Proc.DataReceivedEventArgs)

		' Once cancelled or failed, later output is ignored so it cannot overwrite the final
		' status.
		If sender.cancelledFlag Or sender.failedFlag Then Return

		If InStr(e.Text, "Grow:") Then
			If StatusLabel1.Text <> "Working, Please Wait..." Then StatusLabel1.Text = "Working, Please Wait..."
			' Example: "  Grow: 42% done" is trimmed, cut after the first space to "42% done",
			' then cut before "%" to "42".
			Dim progress As String = Mid(LTrim(e.Text), InStr(LTrim(e.Text), " ") + 1)
			progress = Mid(progress, 1, InStr(progress, "%") - 1)
			ProgressBar1.Value = CInt(progress)
		Else
			StatusLabel1.Text = e.Text
		End If

	End Sub


	Private Sub processCompletedOrCanceled(sender As Object, e As System.EventArgs)

		Me.Cursor = Cursors.Default
		btnChangeSize.Enabled = True
		btnCancel.Enabled = False
		ProgressBar1.Visible = False

		' Cancelled wins over failed, which wins over complete; if no flag is set, the status
		' keeps its last text.
		If sender.cancelledFlag Then
			StatusLabel1.Text = "User Cancelled"
		ElseIf sender.failedFlag Then
			StatusLabel1.Text = "Operation Failed"
		ElseIf sender.completeFlag Then
			StatusLabel1.Text = "Operation completed successfully"
		End If

	End Sub

	Sub BtnExitClick(sender As Object, e As EventArgs) Handles btnExit.Click
		Close()

	End Sub

	Sub Me_OnClosing(sender As Object, e As CancelEventArgs)
		If (Not diskProcess Is Nothing) Then diskProcess.Cancel()

	End Sub

	Sub LinkLabel1LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
		System.Diagnostics.Process.Start("http://www.vmdisk-author.example")

	End Sub

	Sub lblDestDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lblDest.DragDrop
		MyBase.OnDragDrop(e)
		Dim s As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())

		' Only the first dropped file is used; Exit For ends the loop after it.
		For Each dropped_file As String In s
			lblDest.Text = dropped_file
			openFileDialog1.FileName = dropped_file
			showChangeSizeButton()
			Exit For
		Next dropped_file

	End Sub

	Sub lblDestDragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lblDest.DragEnter
		MyBase.OnDragEnter(e)
		Dim s As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
		' Non-file drags return before setting an effect, so they cannot be dropped.
		If s Is Nothing Then Return

		For Each dropped_file As String In s
			e.Effect = DragDropEffects.Copy
			Exit For
		Next dropped_file

	End Sub

	Sub txtNewSizeTextChanged(sender As Object, e As EventArgs) Handles txtNewSize.TextChanged
		showChangeSizeButton()

	End Sub

	Sub BtnChangeSizeClick(sender As Object, e As EventArgs)
		Dim newSize As Integer
		' Rejects non-numeric, zero and negative sizes before any process starts.
		If Not Integer.TryParse(txtNewSize.Text, newSize) OrElse newSize <= 0 Then
			StatusLabel1.Text = "Invalid size"
			Return
		End If

		StatusLabel1.Text = "Changing VMWare Disk Size..."
		ProgressBar1.Visible = True
		btnCancel.Enabled = True

		'call vmdiskmanager to do the work
		Dim stFolder As String = If(Environment.GetEnvironmentVariable("VMWARE_WORKSTATION_DIR"), "C:\Program Files\VMware\VMware Workstation\")
		Dim stFileName As String = IO.Path.Combine(stFolder, "vmware-vdiskmanager.exe")

		Me.Cursor = Cursors.AppStarting
		btnChangeSize.Enabled = False

		diskProcess = New Proc.ProcessCaller(Me)

		diskProcess.FileName = stFileName
		diskProcess.WorkingDirectory = stFolder
		' Example: size 20 and path C:\vm\disk.vmdk give -x 20GB "C:\vm\disk.vmdk"; the quotes
		' keep a path with spaces as one argument.
		diskProcess.Arguments = "-x " & newSize.ToString() & "GB """ & lblDest.Text & """"

		' Handlers are attached before Start so no early output or end event is missed.
		AddHandler diskProcess.StdErrReceived, AddressOf writeStreamInfo
		AddHandler diskProcess.StdOutReceived, AddressOf writeStreamInfo

		AddHandler diskProcess.Completed, AddressOf processCompletedOrCanceled
		AddHandler diskProcess.Cancelled, AddressOf processCompletedOrCanceled
		diskProcess.Start()

	End Sub


End Class
