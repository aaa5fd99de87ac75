Namespace Global.Proc

	' The text of one line that the program wrote, without its line ending.
	Public Class DataReceivedEventArgs
		Inherits EventArgs

		Public ReadOnly Text As String

		Public Sub New(text As String)
			Me.Text = text
		End Sub

	End Class

	' Runs a program off the caller's thread, its output redirected, and raises each line it
	' writes, and its end, on the thread of the target (the form) through BeginInvoke.
	Public Class ProcessCaller

		Public FileName As String
		Public WorkingDirectory As String
		Public Arguments As String

		Public cancelledFlag As Boolean
		Public failedFlag As Boolean
		Public completeFlag As Boolean

		Public Event StdOutReceived(sender As Object, e As DataReceivedEventArgs)
		Public Event StdErrReceived(sender As Object, e As DataReceivedEventArgs)
		Public Event Completed As EventHandler
		Public Event Cancelled As EventHandler

		Private ReadOnly target As ComponentModel.ISynchronizeInvoke
		Private running As Process

		Public Sub New(target As ComponentModel.ISynchronizeInvoke)
			Me.target = target
		End Sub

		Public Sub Start()
			Dim worker As New Threading.Thread(AddressOf Run)
			worker.IsBackground = True
			worker.Start()
		End Sub

		' Ends the running program; Cancelled is raised once it has ended.
		Public Sub Cancel()
			cancelledFlag = True
			Try
				If running IsNot Nothing Then running.Kill()
			Catch
				' It has ended already.
			End Try
		End Sub

		Private Sub Run()
			Try
				Dim info As New ProcessStartInfo(FileName, Arguments)
				info.WorkingDirectory = WorkingDirectory
				info.UseShellExecute = False
				info.CreateNoWindow = True
				info.RedirectStandardOutput = True
				info.RedirectStandardError = True
				running = Process.Start(info)
				If cancelledFlag Then Cancel()

				Dim errorReader As New Threading.Thread(Sub() ReadLines(running.StandardError, True))
				errorReader.IsBackground = True
				errorReader.Start()
				ReadLines(running.StandardOutput, False)
				errorReader.Join()
				running.WaitForExit()
				failedFlag = running.ExitCode <> 0
			Catch
				' The program could not be started.
				failedFlag = True
			End Try
			completeFlag = Not failedFlag

			If cancelledFlag Then
				Post(Sub() RaiseEvent Cancelled(Me, EventArgs.Empty))
			Else
				Post(Sub() RaiseEvent Completed(Me, EventArgs.Empty))
			End If
		End Sub

		' A line ends at CR or LF, so that progress lines that end in CR alone come one by one.
		Private Sub ReadLines(reader As IO.StreamReader, isError As Boolean)
			Dim line As New Text.StringBuilder()
			Do
				Dim c As Integer = reader.Read()
				If c = -1 OrElse c = 13 OrElse c = 10 Then
					If line.Length > 0 Then
						Dim e As New DataReceivedEventArgs(line.ToString())
						If isError Then
							Post(Sub() RaiseEvent StdErrReceived(Me, e))
						Else
							Post(Sub() RaiseEvent StdOutReceived(Me, e))
						End If
						line.Clear()
					End If
					If c = -1 Then Return
				Else
					line.Append(ChrW(c))
				End If
			Loop
		End Sub

		Private Sub Post(raise As Action)
			Try
				target.BeginInvoke(raise, Nothing)
			Catch ex As InvalidOperationException
				' The form has closed: nobody is left to tell.
			End Try
		End Sub

	End Class

End Namespace
