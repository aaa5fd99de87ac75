' A stand-in for VMware's vmware-vdiskmanager.exe, which can't be had on these machines. It
' does only the call that VMDiskSize makes, -x <n>GB <disk>, on a text descriptor .vmdk: the
' last extent grows so that the extents add up to n GB. The extent files are left as they are.
Module VDiskManager

	Private ReadOnly extentLine As New Text.RegularExpressions.Regex("^(\s*RW\s+)(\d+)(\s.*)$")

	Function Main(args As String()) As Integer
		Dim newSize As Long
		If args.Length <> 3 OrElse args(0) <> "-x" OrElse Not args(1).EndsWith("GB") OrElse
			Not Long.TryParse(args(1).Substring(0, args(1).Length - 2), newSize) Then
			Return Fail("Usage: vmware-vdiskmanager -x <n>GB <disk>")
		End If
		If Not IO.File.Exists(args(2)) Then Return Fail("The disk " & args(2) & " does not exist.")

		Dim lines As String() = IO.File.ReadAllLines(args(2))
		Dim capacity As Long = 0
		Dim last As Integer = -1
		Dim lastExtent As Text.RegularExpressions.Match = Nothing
		For i As Integer = 0 To lines.Length - 1
			Dim m = extentLine.Match(lines(i))
			If m.Success Then
				capacity += Long.Parse(m.Groups(2).Value)
				last = i
				lastExtent = m
			End If
		Next
		If last = -1 Then Return Fail("The disk " & args(2) & " has no extent.")

		' Sizes are counted in sectors of 512 bytes.
		Dim newSectors As Long = newSize * 1024 * 1024 * 1024 \ 512
		If newSectors <= capacity Then Return Fail("The new size must be larger than the disk's " & capacity * 512 & " bytes.")

		lines(last) = lastExtent.Groups(1).Value & (Long.Parse(lastExtent.Groups(2).Value) + newSectors - capacity) & lastExtent.Groups(3).Value
		For percent As Integer = 0 To 100 Step 10
			Console.Write("  Grow: " & percent & "% done." & vbCr)
			Threading.Thread.Sleep(100)
		Next
		IO.File.WriteAllLines(args(2), lines)
		Console.WriteLine()
		Console.WriteLine("Virtual disk expansion successful.")
		Return 0
	End Function

	Private Function Fail(message As String) As Integer
		Console.Error.WriteLine(message)
		Return 1
	End Function

End Module
