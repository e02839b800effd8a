Partial Public Class Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the piece bytes of the chosen file into Hex_Pieces, then enables saving and calls
    ''' Load_Pieces.
    ''' </summary>
    Private Sub Menu_Open_File_Click(sender As Object, e As EventArgs) Handles Menu_Open_File.Click

        ' Only Cancel is rejected, so any other dialog result loads the file. Open_File is the
        ' same dialog that the ROM handler uses and that Menu_Save_Click reads its FileName from,
        ' so the name picked here is the file a later save writes to.
        If Not Open_File.ShowDialog() = DialogResult.Cancel Then

            ' Both handlers use file number 1, so it must be closed before either handler opens it
            ' again. An exception before FileClose leaves number 1 open, and the next FileOpen(1,
            ' ...) then fails.
            FileOpen(1, Open_File.FileName, OpenMode.Binary, OpenAccess.Read)

            ' In Binary mode the third argument is a 1-based byte position, so Hex_Pieces(n) takes
            ' byte n of the file and index 0 is never used. Positions 8, 16 and so on up to 88 are
            ' not read, so each 8-byte group supplies its first seven bytes and the skipped slots
            ' keep whatever the array already held.
            FileGet(1, Hex_Pieces(1), 1)
            ' Each call reads exactly one byte because Hex_Pieces holds Bytes, and the explicit
            ' position means the reads need not run in order. Within the file, position 8g + c,
            ' with c from 1 to 7, is byte c of group g counted from 0; for example position 30 is
            ' byte 6 of group 3, since 30 = 8 × 3 + 6.
            FileGet(1, Hex_Pieces(2), 2)
            FileGet(1, Hex_Pieces(3), 3)
            FileGet(1, Hex_Pieces(4), 4)
            FileGet(1, Hex_Pieces(5), 5)
            FileGet(1, Hex_Pieces(6), 6)
            FileGet(1, Hex_Pieces(7), 7)
            ' Position 8 is the first one passed over, so this load leaves Hex_Pieces(8)
            ' untouched. On a fresh form the tests find 255 there, and a File-mode save writes
            ' that value to position 8 as it stands.
            FileGet(1, Hex_Pieces(9), 9)
            FileGet(1, Hex_Pieces(10), 10)
            FileGet(1, Hex_Pieces(11), 11)
            FileGet(1, Hex_Pieces(12), 12)
            FileGet(1, Hex_Pieces(13), 13)
            FileGet(1, Hex_Pieces(14), 14)
            FileGet(1, Hex_Pieces(15), 15)
            FileGet(1, Hex_Pieces(17), 17)
            FileGet(1, Hex_Pieces(18), 18)
            FileGet(1, Hex_Pieces(19), 19)
            FileGet(1, Hex_Pieces(20), 20)
            FileGet(1, Hex_Pieces(21), 21)
            FileGet(1, Hex_Pieces(22), 22)
            FileGet(1, Hex_Pieces(23), 23)
            ' The same stride repeats: group 3 starts at 8 × 3 + 1 = 25, just after the skipped
            ' 24.
            FileGet(1, Hex_Pieces(25), 25)
            FileGet(1, Hex_Pieces(26), 26)
            FileGet(1, Hex_Pieces(27), 27)
            FileGet(1, Hex_Pieces(28), 28)
            FileGet(1, Hex_Pieces(29), 29)
            FileGet(1, Hex_Pieces(30), 30)
            FileGet(1, Hex_Pieces(31), 31)
            FileGet(1, Hex_Pieces(33), 33)
            FileGet(1, Hex_Pieces(34), 34)
            FileGet(1, Hex_Pieces(35), 35)
            FileGet(1, Hex_Pieces(36), 36)
            FileGet(1, Hex_Pieces(37), 37)
            FileGet(1, Hex_Pieces(38), 38)
            FileGet(1, Hex_Pieces(39), 39)
            FileGet(1, Hex_Pieces(41), 41)
            FileGet(1, Hex_Pieces(42), 42)
            FileGet(1, Hex_Pieces(43), 43)
            FileGet(1, Hex_Pieces(44), 44)
            FileGet(1, Hex_Pieces(45), 45)
            FileGet(1, Hex_Pieces(46), 46)
            FileGet(1, Hex_Pieces(47), 47)
            FileGet(1, Hex_Pieces(49), 49)
            FileGet(1, Hex_Pieces(50), 50)
            FileGet(1, Hex_Pieces(51), 51)
            FileGet(1, Hex_Pieces(52), 52)
            FileGet(1, Hex_Pieces(53), 53)
            FileGet(1, Hex_Pieces(54), 54)
            FileGet(1, Hex_Pieces(55), 55)
            FileGet(1, Hex_Pieces(57), 57)
            FileGet(1, Hex_Pieces(58), 58)
            FileGet(1, Hex_Pieces(59), 59)
            FileGet(1, Hex_Pieces(60), 60)
            FileGet(1, Hex_Pieces(61), 61)
            FileGet(1, Hex_Pieces(62), 62)
            FileGet(1, Hex_Pieces(63), 63)
            FileGet(1, Hex_Pieces(65), 65)
            FileGet(1, Hex_Pieces(66), 66)
            FileGet(1, Hex_Pieces(67), 67)
            FileGet(1, Hex_Pieces(68), 68)
            FileGet(1, Hex_Pieces(69), 69)
            FileGet(1, Hex_Pieces(70), 70)
            FileGet(1, Hex_Pieces(71), 71)
            FileGet(1, Hex_Pieces(73), 73)
            FileGet(1, Hex_Pieces(74), 74)
            FileGet(1, Hex_Pieces(75), 75)
            FileGet(1, Hex_Pieces(76), 76)
            FileGet(1, Hex_Pieces(77), 77)
            FileGet(1, Hex_Pieces(78), 78)
            FileGet(1, Hex_Pieces(79), 79)
            ' The last group starts at 8 × 10 + 1 = 81 and ends at 87, so the eleventh group is
            ' the last and position 88 is never read.
            FileGet(1, Hex_Pieces(81), 81)
            FileGet(1, Hex_Pieces(82), 82)
            FileGet(1, Hex_Pieces(83), 83)
            FileGet(1, Hex_Pieces(84), 84)
            FileGet(1, Hex_Pieces(85), 85)
            FileGet(1, Hex_Pieces(86), 86)
            ' This final read completes the 77 piece bytes, eleven groups of seven from 1 to 87.
            FileGet(1, Hex_Pieces(87), 87)

            ' Closed before Load_Pieces runs, so file number 1 is free again even if drawing the
            ' board throws, and the ROM and save handlers can reuse it.
            FileClose(1)

            ' Cancel skips these three steps, so the board and the save mode stay as they were.
            Menu_Save.Enabled = True

            ' Setting "File" here replaces a "ROM" left by an earlier Open ROM, so the next save
            ' writes positions 1 to 88 instead of the ROM round block. A cancelled Open File
            ' leaves the old mode in place, and the tests rely on that to save into a ROM after
            ' cancelling.
            Save_Mode = "File"

            ' Redraws the board from Hex_Pieces. After this call the tests find codes 0, 2, 4, 6,
            ' 8, 10, 12, 14 and 18 shown as pieces 0 to 8, other codes such as 16, 1, 255 and 19
            ' shown as piece 0, and Hex_Pieces still holding the raw bytes read from the file.
            code_Pieces.Load_Pieces()

        End If

    End Sub

    ''' <summary>
    ''' Writes Hex_Pieces back to Open_File.FileName, either at positions 1 to 88 or into the chosen
    ''' round's block of a ROM, depending on Save_Mode.
    ''' </summary>
    Private Sub Menu_Save_Click(sender As Object, e As EventArgs) Handles Menu_Save.Click

        ' The file is opened for writing before Save_Mode is checked. A value other than "File" or
        ' "ROM" therefore opens and closes the file without writing anything. Open_File.FileName
        ' is the last name picked in the dialog, and the ROM branch writes into whatever file that
        ' is.
        FileOpen(1, Open_File.FileName, OpenMode.Binary, OpenAccess.Write)

        ' The mode matched here is the one set by the most recent successful open in the handlers
        ' shown, and the comparison is an exact string match.
        Select Case Save_Mode

            ' The round file is rewritten at the same positions it was read from, so a file loaded
            ' and saved without edits gets back its own bytes at every cell position. Positions 8,
            ' 16 and so on up to 88 receive whatever Hex_Pieces holds there. After a save, the
            ' tests find the 88-byte round file equal to Hex_Pieces(1) through Hex_Pieces(88).
            Case "File"

                ' This branch writes every position from 1 to 88, including the multiples of 8 the
                ' loader does not fill, so those slots reach the file exactly as they stand in
                ' Hex_Pieces.
                FilePut(1, Hex_Pieces(1), 1)
                FilePut(1, Hex_Pieces(2), 2)
                FilePut(1, Hex_Pieces(3), 3)
                FilePut(1, Hex_Pieces(4), 4)
                FilePut(1, Hex_Pieces(5), 5)
                FilePut(1, Hex_Pieces(6), 6)
                FilePut(1, Hex_Pieces(7), 7)
                ' Neither loader fills Hex_Pieces(8), so a file whose separator byte differs from
                ' the array's value has that byte replaced on save.
                FilePut(1, Hex_Pieces(8), 8)
                FilePut(1, Hex_Pieces(9), 9)
                FilePut(1, Hex_Pieces(10), 10)
                FilePut(1, Hex_Pieces(11), 11)
                FilePut(1, Hex_Pieces(12), 12)
                FilePut(1, Hex_Pieces(13), 13)
                FilePut(1, Hex_Pieces(14), 14)
                FilePut(1, Hex_Pieces(15), 15)
                FilePut(1, Hex_Pieces(16), 16)
                FilePut(1, Hex_Pieces(17), 17)
                FilePut(1, Hex_Pieces(18), 18)
                FilePut(1, Hex_Pieces(19), 19)
                FilePut(1, Hex_Pieces(20), 20)
                FilePut(1, Hex_Pieces(21), 21)
                FilePut(1, Hex_Pieces(22), 22)
                FilePut(1, Hex_Pieces(23), 23)
                FilePut(1, Hex_Pieces(24), 24)
                FilePut(1, Hex_Pieces(25), 25)
                FilePut(1, Hex_Pieces(26), 26)
                FilePut(1, Hex_Pieces(27), 27)
                FilePut(1, Hex_Pieces(28), 28)
                FilePut(1, Hex_Pieces(29), 29)
                FilePut(1, Hex_Pieces(30), 30)
                FilePut(1, Hex_Pieces(31), 31)
                FilePut(1, Hex_Pieces(32), 32)
                FilePut(1, Hex_Pieces(33), 33)
                FilePut(1, Hex_Pieces(34), 34)
                FilePut(1, Hex_Pieces(35), 35)
                FilePut(1, Hex_Pieces(36), 36)
                FilePut(1, Hex_Pieces(37), 37)
                FilePut(1, Hex_Pieces(38), 38)
                FilePut(1, Hex_Pieces(39), 39)
                FilePut(1, Hex_Pieces(40), 40)
                FilePut(1, Hex_Pieces(41), 41)
                FilePut(1, Hex_Pieces(42), 42)
                FilePut(1, Hex_Pieces(43), 43)
                FilePut(1, Hex_Pieces(44), 44)
                FilePut(1, Hex_Pieces(45), 45)
                FilePut(1, Hex_Pieces(46), 46)
                FilePut(1, Hex_Pieces(47), 47)
                FilePut(1, Hex_Pieces(48), 48)
                FilePut(1, Hex_Pieces(49), 49)
                FilePut(1, Hex_Pieces(50), 50)
                FilePut(1, Hex_Pieces(51), 51)
                FilePut(1, Hex_Pieces(52), 52)
                FilePut(1, Hex_Pieces(53), 53)
                FilePut(1, Hex_Pieces(54), 54)
                FilePut(1, Hex_Pieces(55), 55)
                FilePut(1, Hex_Pieces(56), 56)
                FilePut(1, Hex_Pieces(57), 57)
                FilePut(1, Hex_Pieces(58), 58)
                FilePut(1, Hex_Pieces(59), 59)
                FilePut(1, Hex_Pieces(60), 60)
                FilePut(1, Hex_Pieces(61), 61)
                FilePut(1, Hex_Pieces(62), 62)
                FilePut(1, Hex_Pieces(63), 63)
                FilePut(1, Hex_Pieces(64), 64)
                FilePut(1, Hex_Pieces(65), 65)
                FilePut(1, Hex_Pieces(66), 66)
                FilePut(1, Hex_Pieces(67), 67)
                FilePut(1, Hex_Pieces(68), 68)
                FilePut(1, Hex_Pieces(69), 69)
                FilePut(1, Hex_Pieces(70), 70)
                FilePut(1, Hex_Pieces(71), 71)
                FilePut(1, Hex_Pieces(72), 72)
                FilePut(1, Hex_Pieces(73), 73)
                FilePut(1, Hex_Pieces(74), 74)
                FilePut(1, Hex_Pieces(75), 75)
                FilePut(1, Hex_Pieces(76), 76)
                FilePut(1, Hex_Pieces(77), 77)
                FilePut(1, Hex_Pieces(78), 78)
                FilePut(1, Hex_Pieces(79), 79)
                FilePut(1, Hex_Pieces(80), 80)
                FilePut(1, Hex_Pieces(81), 81)
                FilePut(1, Hex_Pieces(82), 82)
                FilePut(1, Hex_Pieces(83), 83)
                FilePut(1, Hex_Pieces(84), 84)
                FilePut(1, Hex_Pieces(85), 85)
                FilePut(1, Hex_Pieces(86), 86)
                FilePut(1, Hex_Pieces(87), 87)
                ' Position 88 is the last one written. After the tests paint piece 9 at cell 87,
                ' they find code 18 at zero-based byte 86, the byte just before this one.
                FilePut(1, Hex_Pieces(88), 88)

            ' ROM_Offset and Round_Offset are the values stored by the last Open ROM. This branch
            ' does not read Text_Data or Drop_Round again, so changing those boxes after opening
            ' does not move where the save lands.
            Case "ROM"

                ' Each byte n is written to 1-based position n + ROM_Offset + 88 * Round_Offset,
                ' so rounds sit 88 bytes apart. With ROM_Offset 1000 and Round_Offset 2, byte 1
                ' lands at 1177 and byte 87 at 1263. This branch skips the same multiples of 8 as
                ' the loader, so those bytes in the ROM keep their current values.
                FilePut(1, Hex_Pieces(1), 1 + ROM_Offset + (88 * Round_Offset))
                ' Each position matches the one the ROM loader read the same element from, since
                ' both add n, ROM_Offset and 88 × Round_Offset. With the tests' base &H1A (26) and
                ' round 3, position 2 is 2 + 26 + 264 = 292, which is zero-based byte 291.
                FilePut(1, Hex_Pieces(2), 2 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(3), 3 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(4), 4 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(5), 5 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(6), 6 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(7), 7 + ROM_Offset + (88 * Round_Offset))
                ' Position 8 of the block is skipped as in the loader, so the ROM byte there is
                ' never overwritten. The tests check that saving a cleared board changes only the
                ' 77 cell bytes of round 3.
                FilePut(1, Hex_Pieces(9), 9 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(10), 10 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(11), 11 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(12), 12 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(13), 13 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(14), 14 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(15), 15 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(17), 17 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(18), 18 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(19), 19 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(20), 20 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(21), 21 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(22), 22 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(23), 23 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(25), 25 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(26), 26 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(27), 27 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(28), 28 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(29), 29 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(30), 30 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(31), 31 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(33), 33 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(34), 34 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(35), 35 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(36), 36 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(37), 37 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(38), 38 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(39), 39 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(41), 41 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(42), 42 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(43), 43 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(44), 44 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(45), 45 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(46), 46 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(47), 47 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(49), 49 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(50), 50 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(51), 51 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(52), 52 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(53), 53 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(54), 54 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(55), 55 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(57), 57 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(58), 58 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(59), 59 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(60), 60 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(61), 61 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(62), 62 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(63), 63 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(65), 65 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(66), 66 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(67), 67 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(68), 68 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(69), 69 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(70), 70 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(71), 71 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(73), 73 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(74), 74 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(75), 75 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(76), 76 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(77), 77 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(78), 78 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(79), 79 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(81), 81 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(82), 82 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(83), 83 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(84), 84 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(85), 85 + ROM_Offset + (88 * Round_Offset))
                FilePut(1, Hex_Pieces(86), 86 + ROM_Offset + (88 * Round_Offset))
                ' This last write lands at 87 + ROM_Offset + 88 × Round_Offset. The next round
                ' starts at 1 + ROM_Offset + 88 × (Round_Offset + 1), which is two positions
                ' later, so position 88 of this round sits between them untouched.
                FilePut(1, Hex_Pieces(87), 87 + ROM_Offset + (88 * Round_Offset))

        End Select

        ' Closed before the modal message box, so the file is released while the box waits for OK
        ' and the tests can read it straight after.
        FileClose(1)

        ' Shown on every path that reaches this line, including one where no branch wrote any
        ' bytes.
        MsgBox(text_English.Save_Text, MsgBoxStyle.Information, text_English.Save_Title)

    End Sub

End Class
