Imports System.Reflection
Imports Main_Form = WindowsApplication1.Form

''' <summary>
''' Each test drives the program's own window: the default instance, shown on a thread of its own,
''' with clicks raised on its controls and the dialogs answered through their own buttons.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own randomly named folder under the temp path, because xUnit makes a new
    ''' instance of the class for every test and calls Dispose after it.
    ''' </summary>
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deletes the folder with everything in it, including the files the tests wrote or saved
        ' into.
        Directory.Delete(Folder, True)
    End Sub

    ' Runs a job against the shown default instance on an STA thread, which owns its message loop.
    ' The file dialog starts in this test's folder: Mono's would start in the last test's deleted
    ' folder, fall back to a missing Desktop and stop on a message box.
    Private Sub With_Form(Job As Action(Of Main_Form))
        ' Set on the worker thread and checked only after Join, so no locking is needed.
        ' ExceptionDispatchInfo then rethrows it on the test thread with its original stack trace.
        Dim Failure As Exception = Nothing
        Dim Worker As New Threading.Thread(
            Sub()
                ' The default instance is disposed in Finally, and My.Forms hands back a new
                ' instance once its current one is disposed, so each test starts with a fresh
                ' window.
                Dim Shown = WindowsApplication1.My.MyProject.Forms.Form
                Try
                    Shown.Open_File.InitialDirectory = Folder
                    Shown.Show()
                    Job(Shown)
                Catch Ex As Exception
                    Failure = Ex
                Finally
                    Shown.Dispose()
                End Try
            End Sub)
        ' Set before Start, since a thread's apartment cannot be changed once it is running. File
        ' dialogs and the form's message loop need STA.
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        Worker.Start() : Worker.Join()
        If Failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    Private Shared Function Cell(Shown As Main_Form, Number As Integer) As PictureBox
        ' The property name is built from the number, so a number with no matching Piece_
        ' property, such as a multiple of 8, makes GetProperty return Nothing and the GetValue
        ' call then throws.
        Return CType(GetType(Main_Form).GetProperty("Piece_" & Number, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Shown), PictureBox)
    End Function

    Private Shared Function Palette(Shown As Main_Form, Number As Integer) As PictureBox
        ' The palette boxes are Sel_Piece_1 to Sel_Piece_9, and the tests find that box n selects
        ' piece index n - 1.
        Return CType(GetType(Main_Form).GetProperty("Sel_Piece_" & Number, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Shown), PictureBox)
    End Function

    Private Shared Sub Click(Box As Control)
        ' PictureBox has no PerformClick, so the protected OnClick is invoked to raise the Click
        ' event the form handles.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, {EventArgs.Empty})
    End Sub

    ' The index of the piece image a box shows, told apart by the colour of its middle.
    Private Shared Function Piece_Shown(Shown As Main_Form, Box As PictureBox) As Integer
        ' The pixel at (16, 16) must differ among the nine images in Shown.Pieces. Single throws
        ' if no image or more than one image matches.
        Dim Colour = CType(Box.Image, Bitmap).GetPixel(16, 16)
        Return Enumerable.Range(0, 9).Single(Function(Index) CType(Shown.Pieces.Images(Index), Bitmap).GetPixel(16, 16) = Colour)
    End Function

    Private Shared Function Cell_Numbers() As IEnumerable(Of Integer)
        ' Yields the 77 cell numbers 1 to 7, 9 to 15 and so on up to 81 to 87, the same positions
        ' both loaders read.
        Return Enumerable.Range(1, 87).Where(Function(Number) Number Mod 8 <> 0)
    End Function

    ' Answers the next modal window, once it is open, as a user would.
    Private Shared Sub Answer_Next_Window(Reply As Action(Of Form))
        ' A Windows Forms timer ticks on the thread that created it, and a modal window keeps that
        ' thread's messages pumping, so the tick runs while ShowDialog or MsgBox blocks. The timer
        ' must therefore be started before the click that opens the window, because that click
        ' returns only once the window closes.
        Dim Tick As New Timer With {.Interval = 100}
        AddHandler Tick.Tick, Sub()
                                  Dim Modal = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(Open) Open.Modal)
                                  If Modal Is Nothing Then Return
                                  ' Stopped before replying so that a later tick cannot answer the
                                  ' same window twice, or answer a window opened by the reply.
                                  Tick.Stop()
                                  Reply(Modal)
                              End Sub
        Tick.Start()
    End Sub

    Private Shared Sub Choose_File(File_Name As String)
        Answer_Next_Window(Sub(Dialog)
                               ' Picks the combo box whose type is exactly ComboBox with DropDown
                               ' style, taken here as the dialog's file-name box, then presses
                               ' Open.
                               Dialog.Controls.OfType(Of ComboBox).First(Function(Box) Box.GetType() Is GetType(ComboBox) AndAlso Box.DropDownStyle = ComboBoxStyle.DropDown).Text = File_Name
                               Dialog.Controls.OfType(Of Button).First(Function(Button) Button.Text = "Open").PerformClick()
                           End Sub)
    End Sub

    Private Shared Sub Cancel_File()
        Answer_Next_Window(Sub(Dialog) Dialog.Controls.OfType(Of Button).First(Function(Button) Button.Text = "Cancel").PerformClick())
    End Sub

    ' Presses OK on the next message box and hands back its caption and text.
    Private Shared Function Read_Message() As String()
        ' The array is filled only when the box opens, after this function has returned. Callers
        ' therefore start this before the click and read the result after the click returns.
        Dim Seen(1) As String
        Answer_Next_Window(Sub(Box)
                               Seen(0) = Box.Text
                               Seen(1) = CStr(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box))
                               Box.Controls.OfType(Of Button).First(Function(Button) Button.Text = "OK").PerformClick()
                           End Sub)
        Return Seen
    End Function

    ' A round file whose cells take the codes in turn, each run of seven followed by 255.
    Private Function Make_Round_File(Codes As Byte()) As String
        ' Starts with 255 everywhere, so the eleven positions 8, 16 and so on up to 88 keep 255
        ' while the 77 cells cycle through Codes. With 13 codes, cell 15 (index 13) wraps back to
        ' Codes(0).
        Dim Round = Enumerable.Repeat(CByte(255), 88).ToArray()
        Dim Numbers = Cell_Numbers().ToArray()
        For Index = 0 To Numbers.Length - 1
            Round(Numbers(Index) - 1) = Codes(Index Mod Codes.Length)
        Next
        Dim File_Name = Path.Combine(Folder, "round.bin")
        File.WriteAllBytes(File_Name, Round)
        Return File_Name
    End Function

    ' Round 3 of a ROM whose rounds start at hexadecimal offset 1A: position 1A + 88 x 3, counted from 0.
    Private Const Round_3_Start As Integer = &H1A + 88 * 3

    Private Shared Sub Open_ROM_Round_3(Shown As Main_Form, File_Name As String)
        ' The offset box is hexadecimal, so "1A" is 26, and round 3 adds 88 × 3 = 264. Cell 1 is
        ' then read from zero-based byte 290, matching Round_3_Start.
        Shown.Text_Data.Text = "1A" : Shown.Drop_Round.Text = "3"
        Choose_File(File_Name) : Shown.Menu_Open_ROM.PerformClick()
    End Sub

    Private Function Make_ROM() As String
        ' Byte i holds i Mod 20, so the 600 bytes cover round 3's block at 290 to 377 with varied
        ' values. Byte 290 holds 10, which the tests see shown as piece 5.
        Dim ROM = Enumerable.Range(0, 600).Select(Function(Index) CByte(Index Mod 20)).ToArray()
        Dim File_Name = Path.Combine(Folder, "image.rom")
        File.WriteAllBytes(File_Name, ROM)
        Return File_Name
    End Function

    <Fact>
    Public Sub Window_opens_with_English_texts_and_a_cleared_board()
        With_Form(Sub(Shown)
                      Assert.Equal(WindowsApplication1.text_English.About_Title, Shown.Text)
                      Assert.Equal({"File", "Open File", "Open ROM", "Save Data", "About"}, {Shown.Menu_File.Text, Shown.Menu_Open_File.Text, Shown.Menu_Open_ROM.Text, Shown.Menu_Save.Text, Shown.Menu_About.Text})
                      Assert.Equal("27030", Shown.Text_Data.Text)
                      Assert.Equal("0", Shown.Drop_Round.Text)
                      ' A fresh board holds 255 at the multiples of 8 and 0 in every cell.
                      Assert.All(Enumerable.Range(1, 88), Sub(Index) Assert.Equal(If(Index Mod 8 = 0, 255, 0), CInt(Shown.Hex_Pieces(Index))))
                      Assert.False(Shown.Menu_Save.Enabled)
                  End Sub)
    End Sub

    <Fact>
    Public Sub Palette_click_shows_and_selects_that_piece()
        With_Form(Sub(Shown)
                      Click(Palette(Shown, 4))
                      Assert.Equal(3, Piece_Shown(Shown, Shown.Sel_Piece))
                      Assert.Equal(3, Shown.Piece_Select)
                  End Sub)
    End Sub

    <Fact>
    Public Sub Painting_each_piece_stores_its_code_and_shows_it()
        With_Form(Sub(Shown)
                      Dim Numbers = Cell_Numbers().Take(9).ToArray()
                      For Piece = 1 To 9
                          Click(Palette(Shown, Piece)) : Click(Cell(Shown, Numbers(Piece - 1)))
                      Next
                      ' Piece index p stores code 2p for p from 0 to 7, but index 8 stores 18, not
                      ' 16.
                      Assert.Equal({0, 2, 4, 6, 8, 10, 12, 14, 18}, Numbers.Select(Function(Number) CInt(Shown.Hex_Pieces(Number))))
                      Assert.Equal(Enumerable.Range(0, 9), Numbers.Select(Function(Number) Piece_Shown(Shown, Cell(Shown, Number))))
                  End Sub)
    End Sub

    <Fact>
    Public Sub Clear_Board_sets_every_cell_to_piece_0_and_the_separators_to_255()
        With_Form(Sub(Shown)
                      Click(Palette(Shown, 6)) : Click(Cell(Shown, 1)) : Click(Cell(Shown, 87))
                      ' A separator is set by hand to show that Clear rewrites those positions as
                      ' well as the cells.
                      Shown.Hex_Pieces(8) = 7
                      Shown.Button_Clear.PerformClick()
                      Assert.All(Enumerable.Range(1, 88), Sub(Index) Assert.Equal(If(Index Mod 8 = 0, 255, 0), CInt(Shown.Hex_Pieces(Index))))
                      Assert.All(Cell_Numbers(), Sub(Number) Assert.Equal(0, Piece_Shown(Shown, Cell(Shown, Number))))
                      Assert.Equal(0, Shown.Piece_Select)
                      Assert.Equal(0, Piece_Shown(Shown, Shown.Sel_Piece))
                  End Sub)
    End Sub

    <Fact>
    Public Sub Open_File_reads_every_code_onto_the_board_and_enables_saving()
        Dim Codes As Byte() = {0, 2, 4, 6, 8, 10, 12, 14, 18, 16, 1, 255, 19}
        Dim File_Name = Make_Round_File(Codes)
        With_Form(Sub(Shown)
                      ' Piece 1 is selected before opening so the last step can check that the
                      ' selection survives the open: clicking cell 1 afterwards stores code 2.
                      Click(Palette(Shown, 2))
                      Choose_File(File_Name) : Shown.Menu_Open_File.PerformClick()
                      Dim Round = File.ReadAllBytes(File_Name)
                      Assert.All(Cell_Numbers(), Sub(Number) Assert.Equal(Round(Number - 1), Shown.Hex_Pieces(Number)))
                      Dim Pieces_Shown = Cell_Numbers().Take(Codes.Length).Select(Function(Number) Piece_Shown(Shown, Cell(Shown, Number)))
                      ' Codes 16, 1, 255 and 19 are not piece codes and show as piece 0.
                      Assert.Equal({0, 1, 2, 3, 4, 5, 6, 7, 8, 0, 0, 0, 0}, Pieces_Shown)
                      Assert.True(Shown.Menu_Save.Enabled)
                      Click(Cell(Shown, 1))
                      Assert.Equal(2, Shown.Hex_Pieces(1))
                  End Sub)
    End Sub

    <Fact>
    Public Sub Cancelling_either_open_leaves_the_board_as_it_was_and_saving_off()
        With_Form(Sub(Shown)
                      Click(Palette(Shown, 2)) : Click(Cell(Shown, 5))
                      ' ToArray takes a copy, so the later comparison sees any change the
                      ' cancelled opens might make.
                      Dim Before = Shown.Hex_Pieces.ToArray()
                      Cancel_File() : Shown.Menu_Open_File.PerformClick()
                      Cancel_File() : Shown.Menu_Open_ROM.PerformClick()
                      Assert.False(Shown.Menu_Save.Enabled)
                      Assert.Equal(Before, Shown.Hex_Pieces)
                      Assert.Equal(1, Piece_Shown(Shown, Cell(Shown, 5)))
                  End Sub)
    End Sub

    <Fact>
    Public Sub Open_ROM_reads_the_round_block_at_the_hexadecimal_offset()
        Dim File_Name = Make_ROM()
        Dim ROM = File.ReadAllBytes(File_Name)
        With_Form(Sub(Shown)
                      Shown.Text_Data.Text = ""
                      ' An empty box leaves only "&H", which CInt rejects with
                      ' InvalidCastException before the file is opened, so the next open can still
                      ' use file number 1.
                      Choose_File(File_Name) : Assert.Throws(Of InvalidCastException)(Sub() Shown.Menu_Open_ROM.PerformClick())
                      Open_ROM_Round_3(Shown, File_Name)
                      Assert.All(Cell_Numbers(), Sub(Number) Assert.Equal(ROM(Round_3_Start + Number - 1), Shown.Hex_Pieces(Number)))
                      Assert.Equal(5, Piece_Shown(Shown, Cell(Shown, 1)))
                      Assert.True(Shown.Menu_Save.Enabled)
                  End Sub)
    End Sub

    <Fact>
    Public Sub Save_Data_writes_the_round_file_back()
        Dim File_Name = Make_Round_File({2})
        With_Form(Sub(Shown)
                      Choose_File(File_Name) : Shown.Menu_Open_File.PerformClick()
                      Click(Palette(Shown, 9)) : Click(Cell(Shown, 87))
                      Dim Message = Read_Message() : Shown.Menu_Save.PerformClick()
                      Assert.Equal(Shown.Hex_Pieces.Skip(1), File.ReadAllBytes(File_Name))
                      ' Zero-based byte 86 is position 87, the cell painted with piece 9, whose
                      ' code is 18.
                      Assert.Equal(18, File.ReadAllBytes(File_Name)(86))
                      Assert.Equal({WindowsApplication1.text_English.Save_Title, WindowsApplication1.text_English.Save_Text}, Message)
                  End Sub)
    End Sub

    <Fact>
    Public Sub Save_Data_after_Open_ROM_changes_only_the_cells_of_that_round()
        Dim File_Name = Make_ROM()
        Dim Expected = File.ReadAllBytes(File_Name)
        With_Form(Sub(Shown)
                      Open_ROM_Round_3(Shown, File_Name)
                      ' Cancelling Open File keeps Save_Mode at "ROM" and keeps the ROM's offsets,
                      ' so the save that follows still writes into round 3 of the image.
                      Cancel_File() : Shown.Menu_Open_File.PerformClick()
                      Shown.Button_Clear.PerformClick()
                      Read_Message() : Shown.Menu_Save.PerformClick()
                  End Sub)
        For Each Number In Cell_Numbers()
            ' Only the 77 cell bytes of round 3 become 0; its separator bytes and every other byte
            ' keep the ROM's values.
            Expected(Round_3_Start + Number - 1) = 0
        Next
        Assert.Equal(Expected, File.ReadAllBytes(File_Name))
    End Sub

    <Fact>
    Public Sub About_shows_the_version_and_credits()
        With_Form(Sub(Shown)
                      Dim Message = Read_Message() : Shown.Menu_About.PerformClick()
                      Assert.Equal({WindowsApplication1.text_English.About_Title, WindowsApplication1.text_English.About_Text}, Message)
                  End Sub)
    End Sub

End Class
