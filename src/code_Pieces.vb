''' <summary>
''' Translates between the selection index in Form.Piece_Select (0 to 8) and the code stored for
''' each board cell in Form.Hex_Pieces, and redraws the board's picture boxes from those codes.
''' Select_The_Piece writes one cell, picked by Piece_Number, from the current selection.
''' Select_The_Hex_Piece reads a code left in Hex_Piece_Number and turns it back into a selection.
''' Both work through the two public module fields rather than parameters, so a caller must set the
''' field before each call. Load_Pieces runs Select_The_Hex_Piece once per cell, uses the resulting
''' selection as an index into Form.Pieces.Images, and then restores the selection it overwrote.
''' </summary>
Module code_Pieces
    ''' <summary>
    ''' Cell index into Form.Hex_Pieces that Select_The_Piece writes to, and it must be set before
    ''' that call. As a Byte it can only hold 0 to 255. Nothing in this module assigns it, so its
    ''' value always comes from the caller.
    ''' </summary>
    Public Piece_Number As Byte
    ''' <summary>
    ''' Input code for Select_The_Hex_Piece. Load_Pieces overwrites it for every cell, so any value
    ''' a caller left here is lost after a redraw.
    ''' </summary>
    Public Hex_Piece_Number As Byte

    ''' <summary>
    ''' Stores the code for the current selection in cell Piece_Number. Selections 0 to 7 become
    ''' twice their value (0 to 14), while selection 8 jumps to 18, so the codes are not simply
    ''' Piece_Select times two. A Piece_Select outside 0 to 8 matches no case and leaves the cell
    ''' unchanged rather than clearing it.
    ''' </summary>
    Public Sub Select_The_Piece()
        Select Case Form.Piece_Select
            Case 0
                Form.Hex_Pieces(Piece_Number) = 0
            Case 1
                Form.Hex_Pieces(Piece_Number) = 2
            Case 2
                Form.Hex_Pieces(Piece_Number) = 4
            Case 3
                Form.Hex_Pieces(Piece_Number) = 6
            Case 4
                Form.Hex_Pieces(Piece_Number) = 8
            Case 5
                Form.Hex_Pieces(Piece_Number) = 10
            Case 6
                Form.Hex_Pieces(Piece_Number) = 12
            Case 7
                Form.Hex_Pieces(Piece_Number) = 14
            ' Example: with Piece_Select = 8 and Piece_Number = 20, Hex_Pieces(20) becomes 18, not
            ' 16. Select_The_Hex_Piece maps 18 back to 8, so the pair round-trips, whereas a
            ' stored 16 would read back as 0.
            Case 8
                Form.Hex_Pieces(Piece_Number) = 18
        End Select
    End Sub
    ''' <summary>
    ''' Inverse of Select_The_Piece: reads Hex_Piece_Number and sets Form.Piece_Select to the
    ''' matching selection, so 0, 2, 4 up to 14 give 0 to 7 and 18 gives 8. Unlike Select_The_Piece
    ''' it assigns Piece_Select on every path, which is why Load_Pieces can rely on it to leave an
    ''' index from 0 to 8 for the image list.
    ''' </summary>
    Public Sub Select_The_Hex_Piece()
        Select Case Hex_Piece_Number
            Case 0
                Form.Piece_Select = 0
            Case 2
                Form.Piece_Select = 1
            Case 4
                Form.Piece_Select = 2
            Case 6
                Form.Piece_Select = 3
            Case 8
                Form.Piece_Select = 4
            Case 10
                Form.Piece_Select = 5
            Case 12
                Form.Piece_Select = 6
            Case 14
                Form.Piece_Select = 7
            Case 18
                Form.Piece_Select = 8
            ' Any code that Select_The_Piece never writes, such as an odd value, 16 or anything
            ' above 18, falls here and is treated as selection 0. Such a cell is drawn with the
            ' same image as code 0 instead of raising an error.
            Case Else
                Form.Piece_Select = 0
        End Select
    End Sub
    ''' <summary>
    ''' Redraws every board cell from Form.Hex_Pieces. Cells run 1 to 7, 9 to 15 and so on up to 81
    ''' to 87, which is 77 cells in all. Index 0 and the multiples of 8 are never read or drawn.
    ''' Each step goes through Form.Piece_Select, so the piece the user chose is kept aside and put
    ''' back at the end.
    ''' </summary>
    Public Sub Load_Pieces()
        ' Every row below calls Select_The_Hex_Piece, which overwrites Form.Piece_Select. Without
        ' this copy, the selection would end up matching cell 87 after a redraw.
        Dim Chosen_Piece = Form.Piece_Select
        ' Each row follows the same three steps in a fixed order: load the cell's code into
        ' Hex_Piece_Number, convert it to a selection, then pick that image from
        ' Form.Pieces.Images. For example, if Hex_Pieces(1) is 6, Piece_Select becomes 3 and
        ' Piece_1 shows image 3. Because the index can reach 8, the image list must hold at least
        ' nine images whenever any cell holds 18. When adding a row, the array index must match
        ' the control with the same number.
        Hex_Piece_Number = Form.Hex_Pieces(1) : Select_The_Hex_Piece() : Form.Piece_1.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(2) : Select_The_Hex_Piece() : Form.Piece_2.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(3) : Select_The_Hex_Piece() : Form.Piece_3.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(4) : Select_The_Hex_Piece() : Form.Piece_4.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(5) : Select_The_Hex_Piece() : Form.Piece_5.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(6) : Select_The_Hex_Piece() : Form.Piece_6.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(7) : Select_The_Hex_Piece() : Form.Piece_7.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(9) : Select_The_Hex_Piece() : Form.Piece_9.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(10) : Select_The_Hex_Piece() : Form.Piece_10.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(11) : Select_The_Hex_Piece() : Form.Piece_11.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(12) : Select_The_Hex_Piece() : Form.Piece_12.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(13) : Select_The_Hex_Piece() : Form.Piece_13.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(14) : Select_The_Hex_Piece() : Form.Piece_14.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(15) : Select_The_Hex_Piece() : Form.Piece_15.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(17) : Select_The_Hex_Piece() : Form.Piece_17.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(18) : Select_The_Hex_Piece() : Form.Piece_18.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(19) : Select_The_Hex_Piece() : Form.Piece_19.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(20) : Select_The_Hex_Piece() : Form.Piece_20.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(21) : Select_The_Hex_Piece() : Form.Piece_21.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(22) : Select_The_Hex_Piece() : Form.Piece_22.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(23) : Select_The_Hex_Piece() : Form.Piece_23.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(25) : Select_The_Hex_Piece() : Form.Piece_25.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(26) : Select_The_Hex_Piece() : Form.Piece_26.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(27) : Select_The_Hex_Piece() : Form.Piece_27.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(28) : Select_The_Hex_Piece() : Form.Piece_28.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(29) : Select_The_Hex_Piece() : Form.Piece_29.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(30) : Select_The_Hex_Piece() : Form.Piece_30.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(31) : Select_The_Hex_Piece() : Form.Piece_31.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(33) : Select_The_Hex_Piece() : Form.Piece_33.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(34) : Select_The_Hex_Piece() : Form.Piece_34.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(35) : Select_The_Hex_Piece() : Form.Piece_35.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(36) : Select_The_Hex_Piece() : Form.Piece_36.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(37) : Select_The_Hex_Piece() : Form.Piece_37.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(38) : Select_The_Hex_Piece() : Form.Piece_38.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(39) : Select_The_Hex_Piece() : Form.Piece_39.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(41) : Select_The_Hex_Piece() : Form.Piece_41.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(42) : Select_The_Hex_Piece() : Form.Piece_42.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(43) : Select_The_Hex_Piece() : Form.Piece_43.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(44) : Select_The_Hex_Piece() : Form.Piece_44.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(45) : Select_The_Hex_Piece() : Form.Piece_45.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(46) : Select_The_Hex_Piece() : Form.Piece_46.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(47) : Select_The_Hex_Piece() : Form.Piece_47.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(49) : Select_The_Hex_Piece() : Form.Piece_49.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(50) : Select_The_Hex_Piece() : Form.Piece_50.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(51) : Select_The_Hex_Piece() : Form.Piece_51.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(52) : Select_The_Hex_Piece() : Form.Piece_52.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(53) : Select_The_Hex_Piece() : Form.Piece_53.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(54) : Select_The_Hex_Piece() : Form.Piece_54.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(55) : Select_The_Hex_Piece() : Form.Piece_55.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(57) : Select_The_Hex_Piece() : Form.Piece_57.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(58) : Select_The_Hex_Piece() : Form.Piece_58.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(59) : Select_The_Hex_Piece() : Form.Piece_59.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(60) : Select_The_Hex_Piece() : Form.Piece_60.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(61) : Select_The_Hex_Piece() : Form.Piece_61.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(62) : Select_The_Hex_Piece() : Form.Piece_62.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(63) : Select_The_Hex_Piece() : Form.Piece_63.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(65) : Select_The_Hex_Piece() : Form.Piece_65.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(66) : Select_The_Hex_Piece() : Form.Piece_66.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(67) : Select_The_Hex_Piece() : Form.Piece_67.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(68) : Select_The_Hex_Piece() : Form.Piece_68.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(69) : Select_The_Hex_Piece() : Form.Piece_69.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(70) : Select_The_Hex_Piece() : Form.Piece_70.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(71) : Select_The_Hex_Piece() : Form.Piece_71.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(73) : Select_The_Hex_Piece() : Form.Piece_73.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(74) : Select_The_Hex_Piece() : Form.Piece_74.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(75) : Select_The_Hex_Piece() : Form.Piece_75.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(76) : Select_The_Hex_Piece() : Form.Piece_76.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(77) : Select_The_Hex_Piece() : Form.Piece_77.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(78) : Select_The_Hex_Piece() : Form.Piece_78.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(79) : Select_The_Hex_Piece() : Form.Piece_79.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(81) : Select_The_Hex_Piece() : Form.Piece_81.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(82) : Select_The_Hex_Piece() : Form.Piece_82.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(83) : Select_The_Hex_Piece() : Form.Piece_83.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(84) : Select_The_Hex_Piece() : Form.Piece_84.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(85) : Select_The_Hex_Piece() : Form.Piece_85.Image = Form.Pieces.Images(Form.Piece_Select)
        Hex_Piece_Number = Form.Hex_Pieces(86) : Select_The_Hex_Piece() : Form.Piece_86.Image = Form.Pieces.Images(Form.Piece_Select)
        ' After this row, Hex_Piece_Number still holds the code of cell 87. Only Form.Piece_Select
        ' is put back on the next line.
        Hex_Piece_Number = Form.Hex_Pieces(87) : Select_The_Hex_Piece() : Form.Piece_87.Image = Form.Pieces.Images(Form.Piece_Select)
        Form.Piece_Select = Chosen_Piece
    End Sub

End Module
