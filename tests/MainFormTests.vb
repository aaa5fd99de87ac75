' Drives the form as a person would, under a display, with the stand-in vmware-vdiskmanager.exe
' that the build puts beside these tests.
Public Class MainFormTests
	Implements IDisposable

	''' <summary>
	''' Each test gets a new form and a new temporary two-gigabyte descriptor, and Dispose removes
	''' both. The constructor points VMWARE_WORKSTATION_DIR at the folder the tests run from. Tests
	''' set the form's controls directly and click its buttons. WaitFor then pumps the message loop
	''' until the status label shows an end state.
	''' </summary>
	Private ReadOnly form As New MainForm()
	Private ReadOnly disk As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".vmdk")
	' A descriptor of 2 GB: 4194304 sectors of 512 bytes.
	Private ReadOnly descriptor As String = "# Disk DescriptorFile" & vbLf & "RW 4194304 FLAT ""disk-flat.vmdk"" 0" & vbLf

	Public Sub New()
		' The form looks up vmware-vdiskmanager.exe through this variable.
		' ChangeSizeFailsWhenTheToolCannotStart clears it for its own run.
		Environment.SetEnvironmentVariable("VMWARE_WORKSTATION_DIR", AppDomain.CurrentDomain.BaseDirectory)
		IO.File.WriteAllText(disk, descriptor)
		form.Show()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		form.Dispose()
		IO.File.Delete(disk)
	End Sub

	Private Function Find(name As String) As Control
		' Find throws if no control has the name, so a renamed control fails the test here.
		Return form.Controls.Find(name, True)(0)
	End Function

	Private Function StatusItem(name As String) As ToolStripItem
		Return CType(Find("statusStrip1"), StatusStrip).Items(name)
	End Function

	Private Function Status() As String
		Return StatusItem("StatusLabel1").Text
	End Function

	Private Function Dropping(data As DataObject) As DragEventArgs
		Return New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
	End Function

	' Clicks Open in the file dialog once it shows.
	Private Sub OpenTheDialogWhenItShows()
		Dim timer As New Timer() With {.Interval = 100}
		AddHandler timer.Tick, Sub()
								   ' The newest open form is the dialog. While it is still the
								   ' main form, the tick waits for the next one.
								   Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
								   If dialog Is form Then Return
								   ' The timer is stopped before the click, so a later tick can't
								   ' click again.
								   timer.Dispose()
								   dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
							   End Sub
		timer.Start()
	End Sub

	' Clicks Change Size as though the disk had been chosen and the size typed.
	Private Sub ClickChangeSize(size As String)
		Find("lblDest").Text = disk
		Find("txtNewSize").Text = size
		' The button is enabled only once a disk and a size are set (see the drop test), so it is
		' forced on here.
		Find("btnChangeSize").Enabled = True
		CType(Find("btnChangeSize"), Button).PerformClick()
	End Sub

	' Pumps the form's events until the status says the run has ended, or is what is awaited.
	Private Function WaitFor(Optional awaited As String = "") As String
		Dim ends As String() = {"Operation completed successfully", "Operation Failed", "User Cancelled", awaited}
		Dim deadline As Date = Now.AddSeconds(20)
		' It gives up after 20 seconds and returns whatever status is shown, so a failing
		' assertion reports the stuck text.
		Do Until Array.IndexOf(ends, Status()) >= 0 OrElse Now > deadline
			Application.DoEvents()
			Threading.Thread.Sleep(10)
		Loop
		Return Status()
	End Function

	<Fact>
	Public Sub StartsAwaitingADisk()
		Assert.Equal("Awaiting Source and Destination", Status())
		Assert.False(Find("btnChangeSize").Enabled)
		Assert.False(Find("btnCancel").Enabled)
	End Sub

	<Fact>
	Public Sub ChangeSizeGrowsTheDisk()
		ClickChangeSize("5")
		Assert.Equal("Changing VMWare Disk Size...", Status())
		Assert.True(Find("btnCancel").Enabled)
		Assert.Equal("Operation completed successfully", WaitFor())
		' Five gigabytes is 5 × 1024³ / 512 = 10485760 sectors. The only extent grows from 4194304
		' to that.
		Assert.Contains("RW 10485760 FLAT", IO.File.ReadAllText(disk))
		Dim bar As ToolStripProgressBar = StatusItem("ProgressBar1")
		Assert.Equal(100, bar.Value)
		Assert.False(bar.Visible)
		Assert.True(Find("btnChangeSize").Enabled)
		Assert.False(Find("btnCancel").Enabled)
	End Sub

	<Fact>
	Public Sub ChangeSizeRefusesASizeThatIsNotAWholeNumberAboveZero()
		' Neither input may start a run, so Cancel must stay disabled.
		For Each size As String In {"abc", "0"}
			ClickChangeSize(size)
			Assert.Equal("Invalid size", Status())
			Assert.False(Find("btnCancel").Enabled)
		Next
	End Sub

	<Fact>
	Public Sub ChangeSizeFailsWhenTheToolFails()
		' One gigabyte is 2097152 sectors, no more than the disk's 4194304, so the tool refuses
		' and the file is untouched.
		ClickChangeSize("1")
		Assert.Equal("Operation Failed", WaitFor())
		Assert.Equal(descriptor, IO.File.ReadAllText(disk))
	End Sub

	<Fact>
	Public Sub ChangeSizeFailsWhenTheToolCannotStart()
		Environment.SetEnvironmentVariable("VMWARE_WORKSTATION_DIR", Nothing)
		ClickChangeSize("5")
		Assert.Equal("Operation Failed", WaitFor())
	End Sub

	<Fact>
	Public Sub CancelEndsTheTool()
		ClickChangeSize("5")
		Assert.Equal("Working, Please Wait...", WaitFor("Working, Please Wait..."))
		CType(Find("btnCancel"), Button).PerformClick()
		Assert.Equal("User Cancelled", WaitFor())
		' The tool spends about 1.1 s in its progress loop before writing. Waiting longer shows
		' that it never wrote.
		Threading.Thread.Sleep(1500)
		Assert.Equal(descriptor, IO.File.ReadAllText(disk))
	End Sub

	<Fact>
	Public Sub ExitEndsTheTool()
		ClickChangeSize("5")
		Assert.Equal("Working, Please Wait...", WaitFor("Working, Please Wait..."))
		CType(Find("btnExit"), Button).PerformClick()
		Assert.True(form.IsDisposed)
		Threading.Thread.Sleep(1500)
		Assert.Equal(descriptor, IO.File.ReadAllText(disk))
	End Sub

	<Fact>
	Public Sub DroppedDiskIsTakenAndASizeEnablesChangeSizeAndTheDialogOpensOnIt()
		' Two files are dropped; the label is expected to take the first.
		form.lblDestDrop(Nothing, Dropping(New DataObject(DataFormats.FileDrop, New String() {disk, "other.vmdk"})))
		Assert.Equal(disk, Find("lblDest").Text)
		Assert.False(Find("btnChangeSize").Enabled)
		Find("txtNewSize").Text = "5"
		Assert.True(Find("btnChangeSize").Enabled)
		' The label is cleared so that the path it shows afterwards can only come from the dialog.
		Find("lblDest").Text = ""
		OpenTheDialogWhenItShows()
		CType(Find("btnSelectDest"), Button).PerformClick()
		Assert.Equal(disk, Find("lblDest").Text)
	End Sub

	<Fact>
	Public Sub DropTakesOnlyAFileList()
		Dim files As DragEventArgs = Dropping(New DataObject(DataFormats.FileDrop, New String() {disk}))
		form.lblDestDragEnter(Nothing, files)
		' A file list is accepted as a copy, while plain text below gets no effect.
		Assert.Equal(DragDropEffects.Copy, files.Effect)
		Dim text As DragEventArgs = Dropping(New DataObject(DataFormats.Text, "a disk"))
		form.lblDestDragEnter(Nothing, text)
		Assert.Equal(DragDropEffects.None, text.Effect)
	End Sub

End Class
