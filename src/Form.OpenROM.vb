' Reads one fixed-size record from a binary file chosen by the user into the shared Hex_Pieces
' array, then switches the form into a saving mode tied to that file and refreshes the display.
' The menu handler takes a hexadecimal base offset and a record number from two text boxes, reads
' the record, closes the file, and only then calls Load_Pieces so it sees the new values. Dispose
' releases the designer component list before the base form cleans up.
Partial Public Class Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when the dialog returns something other than Cancel; every read uses the fixed
    ''' file number 1, which must be free when this handler starts.
    ''' </summary>
    Private Sub Menu_Open_ROM_Click(sender As Object, e As EventArgs) Handles Menu_Open_ROM.Click

        If Open_File.ShowDialog <> System.Windows.Forms.DialogResult.Cancel Then
            ' Prefixing "&H" makes CInt parse the box as hexadecimal, so "1A0" becomes 416.
            ROM_Offset = CInt("&H" & Text_Data.Text)
            ' Each record is 88 positions long, so this number selects which 88-position block
            ' past ROM_Offset is read.
            Round_Offset = CLng(Drop_Round.Text)
            ' The boxes are read before FileOpen, so a conversion error leaves no file open.
            FileOpen(1, Open_File.FileName, OpenMode.Binary, OpenAccess.Read)
            ' FileGet positions are 1-based, so piece n is read from file position ROM_Offset + n
            ' + 88 * Round_Offset. For example, ROM_Offset 416 with record 2 reads piece 1 from
            ' position 416 + 1 + 176 = 593, which is zero-based byte 592. How many bytes each call
            ' reads depends on the declared element type of Hex_Pieces.
            FileGet(1, Hex_Pieces(1), ROM_Offset + 1 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(2), ROM_Offset + 2 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(3), ROM_Offset + 3 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(4), ROM_Offset + 4 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(5), ROM_Offset + 5 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(6), ROM_Offset + 6 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(7), ROM_Offset + 7 + (88 * Round_Offset))

            ' Indices 8, 16, 24 and so on up to 88 are never read. Each record is taken as eleven
            ' runs of seven pieces, and the skipped slots keep whatever values they held before.
            FileGet(1, Hex_Pieces(9), ROM_Offset + 9 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(10), ROM_Offset + 10 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(11), ROM_Offset + 11 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(12), ROM_Offset + 12 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(13), ROM_Offset + 13 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(14), ROM_Offset + 14 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(15), ROM_Offset + 15 + (88 * Round_Offset))

            FileGet(1, Hex_Pieces(17), ROM_Offset + 17 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(18), ROM_Offset + 18 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(19), ROM_Offset + 19 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(20), ROM_Offset + 20 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(21), ROM_Offset + 21 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(22), ROM_Offset + 22 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(23), ROM_Offset + 23 + (88 * Round_Offset))

            FileGet(1, Hex_Pieces(25), ROM_Offset + 25 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(26), ROM_Offset + 26 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(27), ROM_Offset + 27 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(28), ROM_Offset + 28 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(29), ROM_Offset + 29 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(30), ROM_Offset + 30 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(31), ROM_Offset + 31 + (88 * Round_Offset))

            FileGet(1, Hex_Pieces(33), ROM_Offset + 33 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(34), ROM_Offset + 34 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(35), ROM_Offset + 35 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(36), ROM_Offset + 36 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(37), ROM_Offset + 37 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(38), ROM_Offset + 38 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(39), ROM_Offset + 39 + (88 * Round_Offset))

            FileGet(1, Hex_Pieces(41), ROM_Offset + 41 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(42), ROM_Offset + 42 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(43), ROM_Offset + 43 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(44), ROM_Offset + 44 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(45), ROM_Offset + 45 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(46), ROM_Offset + 46 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(47), ROM_Offset + 47 + (88 * Round_Offset))

            FileGet(1, Hex_Pieces(49), ROM_Offset + 49 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(50), ROM_Offset + 50 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(51), ROM_Offset + 51 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(52), ROM_Offset + 52 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(53), ROM_Offset + 53 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(54), ROM_Offset + 54 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(55), ROM_Offset + 55 + (88 * Round_Offset))

            FileGet(1, Hex_Pieces(57), ROM_Offset + 57 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(58), ROM_Offset + 58 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(59), ROM_Offset + 59 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(60), ROM_Offset + 60 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(61), ROM_Offset + 61 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(62), ROM_Offset + 62 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(63), ROM_Offset + 63 + (88 * Round_Offset))

            FileGet(1, Hex_Pieces(65), ROM_Offset + 65 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(66), ROM_Offset + 66 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(67), ROM_Offset + 67 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(68), ROM_Offset + 68 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(69), ROM_Offset + 69 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(70), ROM_Offset + 70 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(71), ROM_Offset + 71 + (88 * Round_Offset))

            FileGet(1, Hex_Pieces(73), ROM_Offset + 73 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(74), ROM_Offset + 74 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(75), ROM_Offset + 75 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(76), ROM_Offset + 76 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(77), ROM_Offset + 77 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(78), ROM_Offset + 78 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(79), ROM_Offset + 79 + (88 * Round_Offset))

            FileGet(1, Hex_Pieces(81), ROM_Offset + 81 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(82), ROM_Offset + 82 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(83), ROM_Offset + 83 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(84), ROM_Offset + 84 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(85), ROM_Offset + 85 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(86), ROM_Offset + 86 + (88 * Round_Offset))
            FileGet(1, Hex_Pieces(87), ROM_Offset + 87 + (88 * Round_Offset))

            ' Closing here frees file number 1 for the next open. It also means Load_Pieces works
            ' only on the array and not on the file.
            FileClose(1)

            ' Saving is enabled only after a successful read, and Save_Mode is set to "ROM" for
            ' code that branches on where the data came from.
            Menu_Save.Enabled = True
            Save_Mode = "ROM"
            ' Called last so that the refresh sees the complete record just read.
            Call Load_Pieces()
        End If
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs if disposing the
        ' component list throws.
        Try
            ' The component list is disposed only when called through Dispose(True), not from
            ' finalization, and only if the designer created it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
